' Stand-in for the commercial grid control C1.Win.C1FlexGrid, on WinForms' own DataGridView, with the
' members the panels use. Row 0 is the fixed header row: rows 1 and up are the DataGridView's rows.
Imports System.Text.RegularExpressions

Namespace C1.Win.C1FlexGrid

    Public Enum HighLightEnum
        Always
        Never
    End Enum

    Public Enum TextAlignEnum
        LeftCenter = DataGridViewContentAlignment.MiddleLeft
        CenterCenter = DataGridViewContentAlignment.MiddleCenter
        CenterBottom = DataGridViewContentAlignment.BottomCenter
        RightCenter = DataGridViewContentAlignment.MiddleRight
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs

        Public ReadOnly Row As Integer
        Public ReadOnly Col As Integer

        Public Sub New(ByVal a_Row As Integer, ByVal a_Col As Integer)
            Row = a_Row
            Col = a_Col
        End Sub
    End Class

    ''' <summary>
    ''' Setting Cancel keeps the old value.
    ''' </summary>
    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs

        Public Property Cancel() As Boolean

        Public Sub New(ByVal a_Row As Integer, ByVal a_Col As Integer)
            MyBase.New(a_Row, a_Col)
        End Sub
    End Class

    Public Class CellStyle
        Friend ReadOnly m_Style As DataGridViewCellStyle

        Friend Sub New(ByVal a_Style As DataGridViewCellStyle)
            m_Style = New DataGridViewCellStyle(a_Style)
        End Sub

        Public Property TextAlign() As TextAlignEnum
            Get
                Return CType(m_Style.Alignment, TextAlignEnum)
            End Get
            Set(ByVal a_Value As TextAlignEnum)
                m_Style.Alignment = CType(a_Value, DataGridViewContentAlignment)
            End Set
        End Property

        Public Property BackColor() As Color
            Get
                Return m_Style.BackColor
            End Get
            Set(ByVal a_Value As Color)
                m_Style.BackColor = a_Value
            End Set
        End Property
    End Class

    Public Class CellStyleCollection
        ''' <summary>
        ''' A new style named a_Name, copied from a_BasedOn.
        ''' </summary>
        Public Function Add(ByVal a_Name As String, ByVal a_BasedOn As CellStyle) As CellStyle
            ' a_Name is ignored and the new style is not kept in the collection, so it cannot be
            ' looked up by name later, unlike C1FlexGrid, whose Styles collection holds the added
            ' style under that name.
            Return New CellStyle(a_BasedOn.m_Style)
        End Function
    End Class

    Public Class CellRange
        Private ReadOnly m_Grid As C1FlexGrid
        Private ReadOnly m_Row1, m_Col1, m_Row2, m_Col2 As Integer

        Friend Sub New(ByVal a_Grid As C1FlexGrid, ByVal a_Row1 As Integer, ByVal a_Col1 As Integer, ByVal a_Row2 As Integer, ByVal a_Col2 As Integer)
            m_Grid = a_Grid
            m_Row1 = a_Row1
            m_Col1 = a_Col1
            m_Row2 = a_Row2
            m_Col2 = a_Col2
        End Sub

        Public WriteOnly Property Style() As CellStyle
            Set(ByVal a_Value As CellStyle)
                For l_Row As Integer = m_Row1 To m_Row2
                    For l_Col As Integer = m_Col1 To m_Col2
                        m_Grid.CellOf(l_Row, l_Col).Style = a_Value.m_Style
                    Next
                Next
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Rows of the grid, the header row counted.
    ''' </summary>
    Public Class RowCollection
        Private ReadOnly m_Grid As DataGridView

        Friend Sub New(ByVal a_Grid As DataGridView)
            m_Grid = a_Grid
        End Sub

        Public Property Count() As Integer
            Get
                Return m_Grid.RowCount + 1
            End Get
            Set(ByVal a_Value As Integer)
                ' Setting Count below 1 gives DataGridView a negative RowCount, which it rejects
                ' with an exception, whereas C1FlexGrid accepts a Count of 0.
                m_Grid.RowCount = a_Value - 1
            End Set
        End Property

        Public Property DefaultSize() As Integer
            Get
                Return m_Grid.RowTemplate.Height
            End Get
            Set(ByVal a_Value As Integer)
                m_Grid.RowTemplate.Height = a_Value
            End Set
        End Property
    End Class

    Public Class C1FlexGrid
        Inherits DataGridView

        Public Event AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event ValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs)

        Private ReadOnly m_Rows As New RowCollection(Me)
        Private ReadOnly m_Styles As New CellStyleCollection()
        Private m_ColumnInfo As String = ""
        Private m_ExtendLastCol As Boolean
        Private m_HighLight As HighLightEnum

        Public Sub New()
            Me.RowHeadersVisible = False
            Me.AllowUserToAddRows = False
            Me.AllowUserToDeleteRows = False
            Me.AllowUserToResizeRows = False
            Me.BackgroundColor = SystemColors.Window
        End Sub

        ''' <summary>
        ''' Setting StyleInfo only stores the text in this stub and changes no style, unlike
        ''' C1FlexGrid, which reads the string into its named styles.
        ''' </summary>
        Public Property StyleInfo() As String

        Public Shadows ReadOnly Property Rows() As RowCollection
            Get
                Return m_Rows
            End Get
        End Property

        Public ReadOnly Property Cols() As DataGridViewColumnCollection
            Get
                Return Me.Columns
            End Get
        End Property

        Public ReadOnly Property Styles() As CellStyleCollection
            Get
                Return m_Styles
            End Get
        End Property

        ''' <summary>
        ''' "count,...,Columns:0{Caption:"x";Width:n;AllowEditing:False;Style:"DataType:System.Boolean;..."}", a
        ''' column a tab: makes the columns, a Boolean one as check boxes.
        ''' </summary>
        Public Property ColumnInfo() As String
            Get
                Return m_ColumnInfo
            End Get
            Set(ByVal a_Value As String)
                m_ColumnInfo = a_Value
                Me.Columns.Clear()
                For l_Col As Integer = 0 To CInt(a_Value.Split(","c)(0)) - 1
                    Dim l_Info As String = Regex.Match(a_Value, "(?:Columns:|\t)" & l_Col & "\{([^}]*)\}").Groups(1).Value
                    Dim l_Column As DataGridViewColumn
                    If l_Info.Contains("DataType:System.Boolean") Then
                        l_Column = New DataGridViewCheckBoxColumn()
                    Else
                        l_Column = New DataGridViewTextBoxColumn()
                    End If
                    l_Column.HeaderText = ColumnSetting(l_Info, "Caption")
                    If ColumnSetting(l_Info, "Width") <> "" Then l_Column.Width = CInt(ColumnSetting(l_Info, "Width"))
                    l_Column.ReadOnly = (ColumnSetting(l_Info, "AllowEditing") = "False")
                    l_Column.SortMode = DataGridViewColumnSortMode.NotSortable
                    Me.Columns.Add(l_Column)
                Next
                Me.ExtendLastCol = m_ExtendLastCol
            End Set
        End Property

        Private Shared Function ColumnSetting(ByVal a_Info As String, ByVal a_Name As String) As String
            Return Regex.Match(a_Info, "(?:^|;)" & a_Name & ":(""[^""]*""|[^;]*)").Groups(1).Value.Trim(""""c)
        End Function

        ''' <summary>
        ''' The last column takes the width the others leave.
        ''' </summary>
        Public Property ExtendLastCol() As Boolean
            Get
                Return m_ExtendLastCol
            End Get
            Set(ByVal a_Value As Boolean)
                m_ExtendLastCol = a_Value
                ' Setting False here leaves an earlier Fill mode on the last column, so it keeps
                ' stretching, unlike C1FlexGrid, where turning ExtendLastCol off stops the last
                ' column from filling the grid.
                If Me.Columns.Count > 0 AndAlso a_Value Then Me.Columns(Me.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End Set
        End Property

        ''' <summary>
        ''' Never shows selected cells as the others.
        ''' </summary>
        Public Property HighLight() As HighLightEnum
            Get
                Return m_HighLight
            End Get
            Set(ByVal a_Value As HighLightEnum)
                m_HighLight = a_Value
                ' Setting Always after Never keeps the window colours, so selected cells still
                ' look unselected, unlike C1FlexGrid, where Always shows the selection again.
                If a_Value = HighLightEnum.Never Then
                    Me.DefaultCellStyle.SelectionBackColor = SystemColors.Window
                    Me.DefaultCellStyle.SelectionForeColor = SystemColors.WindowText
                End If
            End Set
        End Property

        ''' <summary>
        ''' Vertical when the rows are higher than the grid and vertical scroll bars are allowed.
        ''' </summary>
        Public ReadOnly Property ScrollBarsVisible() As ScrollBars
            Get
                ' This stub never reports a horizontal bar and estimates the height from the
                ' template row height, whereas C1FlexGrid also reports a horizontal bar when the
                ' columns are wider than the grid.
                If (Me.ScrollBars And ScrollBars.Vertical) <> 0 AndAlso _
                   Me.ColumnHeadersHeight + Me.RowCount * Me.RowTemplate.Height > Me.ClientSize.Height Then Return ScrollBars.Vertical
                Return ScrollBars.None
            End Get
        End Property

        Default Public Shadows Property Item(ByVal a_Row As Integer, ByVal a_Col As Integer) As Object
            Get
                If a_Row = 0 Then Return Me.Columns(a_Col).HeaderText
                Return MyBase.Rows(a_Row - 1).Cells(a_Col).Value
            End Get
            Set(ByVal a_Value As Object)
                If a_Row = 0 Then
                    Me.Columns(a_Col).HeaderText = CStr(a_Value)
                ElseIf TypeOf Me.Columns(a_Col) Is DataGridViewCheckBoxColumn Then
                    MyBase.Rows(a_Row - 1).Cells(a_Col).Value = CBool(a_Value)
                Else
                    MyBase.Rows(a_Row - 1).Cells(a_Col).Value = a_Value
                End If
            End Set
        End Property

        Friend Function CellOf(ByVal a_Row As Integer, ByVal a_Col As Integer) As DataGridViewCell
            If a_Row = 0 Then Return Me.Columns(a_Col).HeaderCell
            Return MyBase.Rows(a_Row - 1).Cells(a_Col)
        End Function

        Public Function GetCellRange(ByVal a_Row1 As Integer, ByVal a_Col1 As Integer, ByVal a_Row2 As Integer, ByVal a_Col2 As Integer) As CellRange
            Return New CellRange(Me, a_Row1, a_Col1, a_Row2, a_Col2)
        End Function

        Public Function GetCellStyle(ByVal a_Row As Integer, ByVal a_Col As Integer) As CellStyle
            ' The stub returns a copy of the cell's style, so changing it leaves the cell as it
            ' was, unlike C1FlexGrid, which returns the style object the cell holds, or Nothing
            ' when the cell has no style of its own.
            Return New CellStyle(Me.CellOf(a_Row, a_Col).Style)
        End Function

        ''' <summary>
        ''' Row 0 leaves no cell selected.
        ''' </summary>
        Public Overloads Sub [Select](ByVal a_Row As Integer, ByVal a_Col As Integer)
            Me.ClearSelection()
            If a_Row > 0 Then Me.CurrentCell = Me.CellOf(a_Row, a_Col)
        End Sub

        ''' <summary>
        ''' A click on a check box commits the edit at once.
        ''' </summary>
        Protected Overrides Sub OnCellContentClick(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            If Me.IsCurrentCellInEditMode AndAlso TypeOf Me.CurrentCell Is DataGridViewCheckBoxCell Then Me.EndEdit()
        End Sub

        ''' <summary>
        ''' An edit being committed raises ValidateEdit; Cancel ends the edit with the old value, and a
        ''' check box, drawn from its editing value while that is marked changed, shows the old value again.
        ''' </summary>
        Protected Overrides Sub OnCellValidating(ByVal e As DataGridViewCellValidatingEventArgs)
            MyBase.OnCellValidating(e)
            If Not Me.IsCurrentCellInEditMode Then Return
            Dim l_Args As New ValidateEditEventArgs(e.RowIndex + 1, e.ColumnIndex)
            RaiseEvent ValidateEdit(Me, l_Args)
            If l_Args.Cancel Then
                e.Cancel = True
                If TypeOf Me.CurrentCell Is IDataGridViewEditingCell Then DirectCast(Me.CurrentCell, IDataGridViewEditingCell).EditingCellValueChanged = False
                Me.CancelEdit()
            End If
        End Sub

        Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            RaiseEvent AfterEdit(Me, New RowColEventArgs(e.RowIndex + 1, e.ColumnIndex))
        End Sub

    End Class

End Namespace

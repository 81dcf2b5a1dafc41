' Stand-in for the DTM framework's controls (JALDETO.GUI.Controls): its button, bar graph and the row
' that shows one parameter.
Imports IKS.DTM.PrivateFunctions

Namespace JALDETO.GUI.Controls

    Public Class CJaldetoButton
        Inherits Button

        Public Property ParentBackColorWhite() As Boolean
        Public Property TranslatorKey() As String
    End Class

    ''' <summary>
    ''' Draws Value as a bar between ScaleMin and ScaleMax.
    ''' </summary>
    Public Class CJaldetoValueBar
        Inherits Control

        Private m_BarColor As Color = Color.Blue
        Private m_ScaleMin As Double
        Private m_ScaleMax As Double = 100
        Private m_Value As Double

        Public Sub New()
            Me.DoubleBuffered = True
        End Sub

        Public Property ScaleFixed() As Boolean

        Public Property BarColor() As Color
            Get
                Return m_BarColor
            End Get
            Set(ByVal a_Value As Color)
                m_BarColor = a_Value
                Me.Invalidate()
            End Set
        End Property

        Public Property ScaleMin() As Double
            Get
                Return m_ScaleMin
            End Get
            Set(ByVal a_Value As Double)
                m_ScaleMin = a_Value
                Me.Invalidate()
            End Set
        End Property

        Public Property ScaleMax() As Double
            Get
                Return m_ScaleMax
            End Get
            Set(ByVal a_Value As Double)
                m_ScaleMax = a_Value
                Me.Invalidate()
            End Set
        End Property

        Public Property Value() As Double
            Get
                Return m_Value
            End Get
            Set(ByVal a_Value As Double)
                m_Value = a_Value
                Me.Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_ScaleMax <= m_ScaleMin Then Return
            Dim l_Part As Double = Math.Min(1, Math.Max(0, (m_Value - m_ScaleMin) / (m_ScaleMax - m_ScaleMin)))
            Using l_Brush As New SolidBrush(m_BarColor)
                e.Graphics.FillRectangle(l_Brush, 0, 0, CSng(Me.Width * l_Part), Me.Height)
            End Using
            e.Graphics.DrawRectangle(Pens.Gray, 0, 0, Me.Width - 1, Me.Height - 1)
        End Sub
    End Class

    ''' <summary>
    ''' Caption, value and unit of one parameter in one row. Splitter1Pos and Splitter2Pos are the
    ''' caption's and the unit's share of the width in percent. PT_Enum shows the text of its code from
    ''' the data model table named by Edit.
    ''' </summary>
    Public Class CParameterControl
        Inherits UserControl

        Public Enum e_ParamType
            PT_Real
            PT_Integer
            PT_Enum
        End Enum

        Public Enum e_DataState
            Valid
        End Enum

        Private ReadOnly m_lblCaption As New Label With {.TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly m_txtValue As New TextBox
        Private ReadOnly m_lblUnit As New Label With {.TextAlign = ContentAlignment.MiddleLeft}
        Private m_Value As Double
        Private m_Conversion As Double = 1
        Private m_ControlType As e_ParamType
        Private m_Splitter1Pos As Integer = 40
        Private m_Splitter2Pos As Integer = 10
        Private m_Translator As CJaldetoPrivateGUITranslator

        Public Sub New()
            Me.Controls.AddRange(New Control() {m_lblCaption, m_txtValue, m_lblUnit})
        End Sub

        Public Property Edit() As String
        Public Property AppEnv() As IAppEnvironment
        Public Property FuncArg() As IFunctionArgument
        Public Property DataState() As e_DataState

        Public Property Caption() As String
            Get
                Return m_lblCaption.Text
            End Get
            Set(ByVal a_Value As String)
                m_lblCaption.Text = a_Value
            End Set
        End Property

        Public Property Unit() As String
            Get
                Return m_lblUnit.Text
            End Get
            Set(ByVal a_Value As String)
                m_lblUnit.Text = a_Value
            End Set
        End Property

        Public Property Locked() As Boolean
            Get
                Return m_txtValue.ReadOnly
            End Get
            Set(ByVal a_Value As Boolean)
                m_txtValue.ReadOnly = a_Value
            End Set
        End Property

        Public Property StringLength() As Integer
            Get
                Return m_txtValue.MaxLength
            End Get
            Set(ByVal a_Value As Integer)
                m_txtValue.MaxLength = a_Value
            End Set
        End Property

        Public Property ControlType() As e_ParamType
            Get
                Return m_ControlType
            End Get
            Set(ByVal a_Value As e_ParamType)
                m_ControlType = a_Value
                Me.ShowValue()
            End Set
        End Property

        ''' <summary>
        ''' Factor from the device's number to the one shown.
        ''' </summary>
        Public Property Conversion() As Double
            Get
                Return m_Conversion
            End Get
            Set(ByVal a_Value As Double)
                m_Conversion = a_Value
                Me.ShowValue()
            End Set
        End Property

        Public Property Splitter1Pos() As Integer
            Get
                Return m_Splitter1Pos
            End Get
            Set(ByVal a_Value As Integer)
                m_Splitter1Pos = a_Value
                Me.PerformLayout()
            End Set
        End Property

        Public Property Splitter2Pos() As Integer
            Get
                Return m_Splitter2Pos
            End Get
            Set(ByVal a_Value As Integer)
                m_Splitter2Pos = a_Value
                Me.PerformLayout()
            End Set
        End Property

        Public Property IntValue() As Integer
            Get
                Return CInt(m_Value)
            End Get
            Set(ByVal a_Value As Integer)
                m_Value = a_Value
                Me.ShowValue()
            End Set
        End Property

        Public Property DblValue() As Double
            Get
                Return m_Value
            End Get
            Set(ByVal a_Value As Double)
                m_Value = a_Value
                Me.ShowValue()
            End Set
        End Property

        ''' <summary>
        ''' The text shown for the value.
        ''' </summary>
        Public ReadOnly Property Proc() As String
            Get
                Return m_txtValue.Text
            End Get
        End Property

        ''' <summary>
        ''' The translator gives the texts of "$" keys in code tables.
        ''' </summary>
        Public Sub SetLanguage(ByVal a_Translator As CJaldetoPrivateGUITranslator)
            m_Translator = a_Translator
            Me.ShowValue()
        End Sub

        Private Sub ShowValue()
            Select Case m_ControlType
                Case e_ParamType.PT_Enum
                    m_txtValue.Text = Me.CodeText(Me.IntValue)
                Case e_ParamType.PT_Integer
                    m_txtValue.Text = Math.Round(m_Value * m_Conversion).ToString()
                Case Else
                    m_txtValue.Text = (m_Value * m_Conversion).ToString()
            End Select
        End Sub

        ''' <summary>
        ''' The Name of the code's row in the table Edit; a code the table lacks shows as its number.
        ''' </summary>
        Private Function CodeText(ByVal a_Code As Integer) As String
            If Me.AppEnv Is Nothing Then Return a_Code.ToString()
            For Each l_Row As DataRow In Me.AppEnv.GetDataModelTable(Me.Edit).Rows
                If CStr(l_Row("Value")) = a_Code.ToString() Then
                    Dim l_Name As String = CStr(l_Row("Name"))
                    If l_Name.StartsWith("$") AndAlso m_Translator IsNot Nothing Then Return m_Translator.GetEntry(l_Name.Substring(1))
                    Return l_Name
                End If
            Next
            Return a_Code.ToString()
        End Function

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim l_CaptionWidth As Integer = Me.Width * m_Splitter1Pos \ 100
            Dim l_UnitWidth As Integer = Me.Width * m_Splitter2Pos \ 100
            m_lblCaption.SetBounds(0, 0, l_CaptionWidth, Me.Height)
            m_txtValue.SetBounds(l_CaptionWidth, 0, Me.Width - l_CaptionWidth - l_UnitWidth - 4, Me.Height)
            m_lblUnit.SetBounds(Me.Width - l_UnitWidth, 0, l_UnitWidth, Me.Height)
        End Sub
    End Class

End Namespace

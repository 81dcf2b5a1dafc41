' Shows two diagnosis history bit sets read from a device, standard and extended, as grids with
' one row per bit, and lets the user clear the marked bits or all of them. Each row comes from a
' value table whose entry gives a bit number and a dictionary ID, kept in a T_BitInfo array
' together with the grid row the bit is drawn in. A button click opens a connection and starts a
' chain of transactions; each step sets m_CommAction, and the CommTransactionsFinished handler
' uses it with m_State to start the next step. An error or the final read closes the connection
' and returns to idle, and SetButtonState keeps every button disabled while a chain runs.
Option Strict On
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports IKS.DTM.PrivateFunctions
Imports JALDETO.IKS.IFBase
Imports JALDETO.GUI
Imports JALDETO.GUI.Controls


Public Class CDiagnosisHistory

#Region "CLASS CONSTANTS"
    ''' <summary>
    ''' The first byte of the version argument's hex value is compared with this; a lower version
    ''' ends the chain with a message before any diagnosis read or password write.
    ''' </summary>
    Const C_StartVersionNum As Integer = 3

    '     DTM data members
    Const C_VersionPrm As Integer = 0
    ''' <summary>
    ''' These constants are positions in the argument array given to the constructor and later read
    ''' through FunctionArguments.
    ''' </summary>
    Const C_ServicePassword As Integer = 1
    Const C_DTM_AccessLevel As Integer = 2
    Const C_DiagStdTable As Integer = 3
    Const C_DiagStdHistory As Integer = 4
    Const C_DiagExtTable As Integer = 5
    Const C_DiagExtHistory As Integer = 6
#End Region

#Region "Class - Data Types"
    ''' <summary>
    ''' Records which transaction is in flight, so the completion handler knows what has just
    ''' finished and which step follows.
    ''' </summary>
    Private Enum eCommTransAction
        NoAction = 0
        ReadVersion = 1
        ReadDiagnosis = 2
        WritePassword = 3
        WriteResetMasks = 4
    End Enum

    ''' <summary>
    ''' ReadData_InProgress covers Update and also the read that follows a reset;
    ''' WriteData_InProgress lasts from a reset click until the masks are written.
    ''' </summary>
    Private Enum eStates
        NoAction = 0
        ReadData_InProgress = 1
        WriteData_InProgress = 2
    End Enum

    ''' <summary>
    ''' BitStringPos holds a single-bit mask (1 shifted by the bit number), not the bit number
    ''' itself; TableRow is 1-based because row 0 of each grid is the header.
    ''' </summary>
    Public Structure T_BitInfo
        Public BitStringPos As Int64
        Public TableRow As Integer
        Public DictionaryID As String
        Public BitName As String
    End Structure
#End Region

#Region "CLASS CONSTRUCTORS"

    ''' <summary>
    ''' PrivateInit runs after InitializeComponent because it styles and fills the controls; the
    ''' parameterless constructor skips it and leaves m_Diag and m_DiagExt unsized.
    ''' </summary>
    Public Sub New(ByVal a_args() As IFunctionArgument, ByVal a_env As IAppEnvironment)
        MyBase.New(a_args, a_env)
        InitializeComponent()
        Me.PrivateInit(a_args, a_env)
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region "CLASS MEMBERS - DATA DECLARATION"
    ''' <summary>
    ''' One entry per table row, in table order; the order never changes, but each entry's TableRow
    ''' is rewritten whenever a grid is redrawn.
    ''' </summary>
    Dim m_Diag() As T_BitInfo
    Dim m_DiagExt() As T_BitInfo

    Private m_State As eStates
    Private m_CommAction As eCommTransAction
    ''' <summary>
    ''' Set by FlexGrid_AfterEdit when any row of that grid has its mark column checked, and cleared
    ''' by ResetDiagnosisHistory; SetButtonState reads them to enable Reset Marked.
    ''' </summary>
    Private m_StdBitForResetExists As Boolean
    Private m_ExtBitForResetExists As Boolean
    ''' <summary>
    ''' Chosen by which reset button was clicked and read later by ResetDiagnosisHistory, after the
    ''' version and password steps have run.
    ''' </summary>
    Private m_ResetAllBits As Boolean
    ''' <summary>
    ''' Lets OpenConnection refuse a second open; a refused open makes each click handler do
    ''' nothing.
    ''' </summary>
    Private m_IsConnectionOpened As Boolean
#End Region

#Region "CLASS METHODS - PUBLIC"
    Public Overloads Overrides Function Close() As Boolean

        ' The connection is closed before Dispose so an open device link is not left behind.
        Me.CloseConnection()
        Me.Dispose(True)
        Return MyBase.Close()
    End Function

    Public Overloads Overrides Sub SetLanguage(ByVal a_lng As String)
        Try
            MyBase.SetLanguage(a_lng)

            With Me.Translator
                Me.lblHeader.Text = "  " & .GetEntry("DiagHistory_Header")
                Me.btnUpdate.Text = .GetEntry("btn_Update")
                Me.btnResetMarkedFlags.Text = .GetEntry("btn_ResetMarkedFlags")
                Me.btnResetAllFlags.Text = .GetEntry("btn_ResetAllFlags")

                Me.lblStdDiag.Text = .GetEntry("Diag_Standard")
                Me.FG_Std.Item(0, 0) = .GetEntry("Diag_colName")
                Me.FG_Std.Item(0, 1) = .GetEntry("Diag_colValue")
                Dim l_Diag As Integer
                For l_Diag = 0 To Me.m_Diag.Length - 1
                    ' BitName is stored because UpdateFlexGridSetBitsFirst rewrites the row names from
                    ' it when it reorders the rows. TableRow is the row the bit was last drawn in.
                    Me.m_Diag(l_Diag).BitName = .GetEntry(Me.m_Diag(l_Diag).DictionaryID)
                    Me.FG_Std.Item(Me.m_Diag(l_Diag).TableRow, 0) = Me.m_Diag(l_Diag).BitName
                Next

                Me.lblDiagExt.Text = .GetEntry("Diag_Extension")
                Me.FG_Ext.Item(0, 0) = .GetEntry("Diag_colName")
                Me.FG_Ext.Item(0, 1) = .GetEntry("Diag_colValue")
                For l_Diag = 0 To Me.m_DiagExt.Length - 1
                    Me.m_DiagExt(l_Diag).BitName = .GetEntry(Me.m_DiagExt(l_Diag).DictionaryID)
                    Me.FG_Ext.Item(Me.m_DiagExt(l_Diag).TableRow, 0) = Me.m_DiagExt(l_Diag).BitName
                Next

            End With
        Catch ex As Exception
            GeneralUse.CUtils.ShowException(System.Reflection.MethodBase.GetCurrentMethod, ex, Me.AppEnvironment)
        End Try

    End Sub

#End Region

#Region "CLASS METHODS - INITIALIZATION"
    Private Sub PrivateInit(ByVal a_args() As IFunctionArgument, ByVal a_env As IAppEnvironment)

        Me.BackColor = CStyleGuideColors.COLOR_BACK_APP_AREA
        Me.lblHeader.BackColor = CStyleGuideColors.COLOR_BACKGROUND
        Me.Label2.BackColor = CStyleGuideColors.COLOR_BACKGROUND

        'Set transparent back color for the buttons
        Me.btnUpdate.BackColor = System.Drawing.Color.Transparent
        Me.btnResetMarkedFlags.BackColor = System.Drawing.Color.Transparent
        Me.btnResetAllFlags.BackColor = System.Drawing.Color.Transparent

        ' An empty version argument disables every button.
        Me.SetButtonState(a_args(C_VersionPrm).Value <> "")

        ' The grids and bit arrays are built before SetLanguage, which reads DictionaryID and
        ' TableRow from the arrays to fill the name column.
        InitDiagnosisFlexGrid(Me.FG_Std, a_args(C_DiagStdTable).Value, Me.m_Diag, a_env)
        InitDiagnosisFlexGrid(Me.FG_Ext, a_args(C_DiagExtTable).Value, Me.m_DiagExt, a_env)

        'Apply style
        Dim l_StyleGray As CellStyle
        Dim l_Range As CellRange = Me.FG_Std.GetCellRange(0, 0, 0, Me.FG_Std.Cols.Count - 1)
        ' One style copied from the FG_Std header cell is applied to the header row of both grids.
        l_StyleGray = Me.FG_Std.Styles.Add("Gray", Me.FG_Std.GetCellStyle(0, 0))
        l_StyleGray.TextAlign = TextAlignEnum.CenterBottom
        l_Range.Style = l_StyleGray

        l_Range = Me.FG_Ext.GetCellRange(0, 0, 0, Me.FG_Ext.Cols.Count - 1)
        l_Range.Style = l_StyleGray

        '
        '     Translator
        '
        Me.Translator.AddDictionaryFile("PrFunc_pa45e302")
        ' Both dictionaries are added before SetLanguage so its GetEntry lookups can draw on them.
        Me.Translator.AddDictionaryFile("DTMDataModel")

        Me.SetLanguage(a_env.Language)

        '     Read status data automatically on opening the DTM
        If a_args(C_VersionPrm).Value <> "" Then
            ' The first read goes through the Update click handler, so it only starts if
            ' OpenConnection succeeds.
            Me.btnUpdate_Click(Me.btnUpdate, EventArgs.Empty)
        Else
            m_State = eStates.NoAction
            m_CommAction = eCommTransAction.NoAction
        End If

        ' Draws the grids from the history argument values present now; a read started above
        ' redraws them again when it finishes.
        Me.UpdateGUI()
    End Sub

    Private Sub InitDiagnosisFlexGrid(ByVal a_fg As C1FlexGrid, ByVal a_TableName As String, _
                                      ByRef a_Diag() As T_BitInfo, ByVal a_env As IAppEnvironment)

        Dim l_ValueList As String

        ' The list is turned into a two-column array: column 0 holds the bit number, column 1 the
        ' dictionary ID with "$" removed.
        l_ValueList = GeneralUse.CUtils.GetValueList(a_TableName, "Value", "Name", a_env)

        '
        'get data nodes
        '
        Dim l_ValueArr(,) As String = GeneralUse.CUtils.ValueListToArray(l_ValueList)
        ' Length of a two-dimensional array counts every element, so halving it gives the row
        ' count; for example 5 entries give 10 elements, 5 nodes and a grid of 6 rows including
        ' the header.
        Dim l_MaxNodes As Int32 = l_ValueArr.Length \ 2

        'set new length to array
        ReDim a_Diag(l_MaxNodes - 1)

        'Set Grid Rows
        a_fg.Rows.Count = l_MaxNodes + 1

        Dim l_Diag As Integer
        For l_Diag = 0 To l_MaxNodes - 1
            'get data from the string
            a_Diag(l_Diag).DictionaryID = l_ValueArr(l_Diag, 1).Replace("$", "")
            ' The 64-bit literal makes the shift Int64, so bit numbers up to 63 give a mask; for
            ' example bit number 3 gives mask 8.
            a_Diag(l_Diag).BitStringPos = 1L << CInt(l_ValueArr(l_Diag, 0))
            a_Diag(l_Diag).TableRow = l_Diag + 1
        Next

    End Sub

    ''' <summary>
    ''' Two passes draw the set bits first and the clear bits after, each group in table order. With
    ''' masks 1, 2 and 4 and the hex value "5", rows 1 and 2 get bits 0 and 2 and row 3 gets bit 1.
    ''' The new TableRow is written into the caller's array, because array elements are changed in
    ''' place.
    ''' </summary>
    Private Sub UpdateFlexGridSetBitsFirst(ByVal a_FG As C1.Win.C1FlexGrid.C1FlexGrid, _
                                  ByVal a_DiagInfo() As T_BitInfo, ByVal a_DiagValue As String)

        Dim l_Diag As Integer
        Dim l_BitString As Int64
        Dim l_DiagValue As Int64
        Dim l_BitState As Boolean
        Dim l_RowNum As Integer

        l_DiagValue = GeneralUse.CUtils.GetLongFromHex(a_DiagValue, False)

        l_RowNum = 1
        For l_Diag = 0 To a_DiagInfo.Length - 1

            'Get the bit string position
            l_BitString = a_DiagInfo(l_Diag).BitStringPos

            'Get the bit value
            l_BitState = ((l_DiagValue And l_BitString) <> 0)

            'Take only active bits
            If l_BitState = True Then
                a_DiagInfo(l_Diag).TableRow = l_RowNum
                a_FG(l_RowNum, 0) = a_DiagInfo(l_Diag).BitName
                a_FG(l_RowNum, 1) = l_BitState
                l_RowNum = l_RowNum + 1
            End If
        Next

        'Put the rest of the bits
        For l_Diag = 0 To a_DiagInfo.Length - 1
            l_BitString = a_DiagInfo(l_Diag).BitStringPos
            l_BitState = ((l_DiagValue And l_BitString) <> 0)
            If l_BitState = False Then
                a_DiagInfo(l_Diag).TableRow = l_RowNum
                a_FG(l_RowNum, 0) = a_DiagInfo(l_Diag).BitName
                a_FG(l_RowNum, 1) = l_BitState
                l_RowNum = l_RowNum + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws rows in table order and resets TableRow to index plus 1; column 1 receives the masked
    ''' Int64, which is nonzero when the bit is set, not a Boolean.
    ''' </summary>
    Private Sub UpdateFlexGridInTableOrder(ByVal a_FG As C1.Win.C1FlexGrid.C1FlexGrid, _
                                  ByVal a_DiagInfo() As T_BitInfo, ByVal a_DiagValue As String)

        Dim l_DiagValue As Int64
        Dim l_Diag As Integer
        Dim l_BitString As Int64

        l_DiagValue = GeneralUse.CUtils.GetLongFromHex(a_DiagValue, False)

        For l_Diag = 0 To a_DiagInfo.Length - 1
            a_DiagInfo(l_Diag).TableRow = l_Diag + 1
            l_BitString = a_DiagInfo(l_Diag).BitStringPos
            a_FG(l_Diag + 1, 0) = a_DiagInfo(l_Diag).BitName
            a_FG(l_Diag + 1, 1) = (l_DiagValue And l_BitString)
        Next
    End Sub

    Private Sub UpdateGUI()

        ' Both grids are redrawn from the history arguments, which hold the device values after a
        ' read and the written masks after a reset write.
        Me.UpdateFlexGridSetBitsFirst(Me.FG_Std, Me.m_Diag, Me.FunctionArguments(C_DiagStdHistory).Value)
        Me.UpdateFlexGridSetBitsFirst(Me.FG_Ext, Me.m_DiagExt, Me.FunctionArguments(C_DiagExtHistory).Value)
    End Sub

    ''' <summary>
    ''' Starts from a_Len hex digits of F, all bits 1, and clears the mask bit of every row that is
    ''' both set (column 1) and marked (column 2). With a_Len 8 and one marked set bit of mask 4,
    ''' the result is "FFFFFFFB", so a 0 marks a bit to reset. It finds rows through TableRow and so
    ''' depends on the last redraw.
    ''' </summary>
    Private Function ExtractMaskFromFlexGrid(ByVal a_fg As C1FlexGrid, ByVal a_Diag() As T_BitInfo, _
                                             ByVal a_Len As Integer) As String
        Dim l_Diag As Integer
        ' The source string has 12 digits, so a_Len can be at most 12.
        Dim l_Mask As Int64 = GeneralUse.CUtils.GetLongFromHex("FFFFFFFFFFFF".Substring(0, a_Len), False)

        For l_Diag = 0 To a_Diag.Length - 1
            If CBool(a_fg(a_Diag(l_Diag).TableRow, 1)) AndAlso CBool(a_fg(a_Diag(l_Diag).TableRow, 2)) Then
                l_Mask = l_Mask And Not a_Diag(l_Diag).BitStringPos
            End If
        Next
        Return GeneralUse.CUtils.GetHexFromLong(l_Mask, a_Len, False)
    End Function

    Private Sub SetButtonState(ByVal a_ena As Boolean)

        Dim l_isOnline As Boolean = False
        Dim l_resetAllEnabled As Boolean = False
        Dim l_resetMarkedEnabled As Boolean = False

        ' When a_ena is False, every button is disabled. Reset All and Reset Marked need an access
        ' level of at least 1, Reset Marked also a marked row. Update needs only a communication
        ' item and an idle state.
        If a_ena = True Then
            l_isOnline = (Me.FunctionArguments(C_VersionPrm).CommunicationItem <> "")

            If Me.FunctionArguments(C_DTM_AccessLevel).IntValue >= 1 Then
                l_resetAllEnabled = l_isOnline
                l_resetMarkedEnabled = l_isOnline And (m_StdBitForResetExists Or m_ExtBitForResetExists)
            End If
        End If

        ' Each button also needs m_State to be NoAction, so all three stay disabled while a chain
        ' runs.
        Me.btnUpdate.Enabled = (l_isOnline And (Me.m_State = eStates.NoAction))
        Me.btnResetMarkedFlags.Enabled = (l_resetMarkedEnabled And (Me.m_State = eStates.NoAction))
        Me.btnResetAllFlags.Enabled = (l_resetAllEnabled And (Me.m_State = eStates.NoAction))

    End Sub

#End Region

#Region "CLASS METHODS - Communication"
    ''' <summary>
    ''' Returns False when a connection is already open or when ICommunication is Nothing; otherwise
    ''' it returns the result of openConnection and records it.
    ''' </summary>
    Private Function OpenConnection(ByVal a_type As TValidateType) As Boolean

        If m_IsConnectionOpened = True Then
            Return False
        End If

        If IsNothing(Me.ICommunication) = False Then
            m_IsConnectionOpened = Me.ICommunication.openConnection(a_type)
        End If
        Return m_IsConnectionOpened
    End Function

    Private Sub CloseConnection()

        ' Closes only a connection this class opened, and clears the flag so a later
        ' OpenConnection can succeed.
        If m_IsConnectionOpened = True Then
            If IsNothing(Me.ICommunication) = False Then
                Me.ICommunication.closeConnection()
            End If
            m_IsConnectionOpened = False
        End If
    End Sub

    Private Sub ReadVersion()
        Me.m_CommAction = eCommTransAction.ReadVersion
        Me.ReadFromDevice(Me.FunctionArguments(C_VersionPrm))
    End Sub

    Private Sub ReadDiagnosisHistory()

        ' Both history arguments go into one ReadFromDevice call.
        Dim l_args(1) As IFunctionArgument

        l_args(0) = Me.FunctionArguments(C_DiagStdHistory)
        l_args(1) = Me.FunctionArguments(C_DiagExtHistory)
        Me.m_CommAction = eCommTransAction.ReadDiagnosis
        Me.ReadFromDevice(l_args)
    End Sub

    Private Sub WritePassword()
        Me.m_CommAction = eCommTransAction.WritePassword
        Me.WriteToDevice(Me.FunctionArguments(C_ServicePassword))
    End Sub

    ''' <summary>
    ''' Replaces the read values in the history arguments with reset masks and writes both. After
    ''' the write, the success handler reads them back, which restores the device values.
    ''' </summary>
    Private Sub ResetDiagnosisHistory()

        Dim l_StdMask As String
        Dim l_ExtMask As String
        Dim l_args(1) As IFunctionArgument

        '
        'Clear "reset exists" global flag
        '
        m_StdBitForResetExists = False
        m_ExtBitForResetExists = False

        '
        'Get the masks from the check boxes
        '
        If Me.m_ResetAllBits = True Then
            ' Reset all uses all-zero masks with the same digit counts as the marked case: 8 for
            ' standard and 12 for extended.
            l_StdMask = "00000000"
            l_ExtMask = "000000000000"
        Else
            l_StdMask = ExtractMaskFromFlexGrid(Me.FG_Std, Me.m_Diag, 8)
            l_ExtMask = ExtractMaskFromFlexGrid(Me.FG_Ext, Me.m_DiagExt, 12)
        End If

        Me.FunctionArguments(C_DiagStdHistory).Value = l_StdMask
        Me.FunctionArguments(C_DiagExtHistory).Value = l_ExtMask

        l_args(0) = Me.FunctionArguments(C_DiagStdHistory)
        l_args(1) = Me.FunctionArguments(C_DiagExtHistory)
        Me.m_CommAction = eCommTransAction.WriteResetMasks
        Me.WriteToDevice(l_args)
    End Sub
#End Region

#Region "CLASS METHODS - Events"
    Private Sub FlexGrid_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                                             FG_Std.Resize, FG_Ext.Resize

        Dim l_fg As C1.Win.C1FlexGrid.C1FlexGrid
        l_fg = DirectCast(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        With l_fg
            ' Column 0 takes all but 100 pixels of the width; grids 100 pixels wide or narrower
            ' keep their column widths.
            If .Width > 100 Then
                .Cols(0).Width = .Width - 100
            End If
        End With

    End Sub

    Private Sub FlexGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
                                   Handles FG_Std.AfterEdit, FG_Ext.AfterEdit

        Dim l_fg As C1.Win.C1FlexGrid.C1FlexGrid
        l_fg = DirectCast(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        With l_fg
            ' Column 2 is the mark column. A mark stays only at access level 1 or above and only
            ' on a row whose bit is set (column 1); otherwise it is reset to False, with a message
            ' when the access level is too low.
            If e.Col = 2 Then
                If Me.FunctionArguments(C_DTM_AccessLevel).IntValue >= 1 Then
                    If CBool(.Item(e.Row, 1)) = False Then
                        .Item(e.Row, e.Col) = False
                    End If
                Else
                    .Item(e.Row, e.Col) = False
                    GeneralUse.CUtils.FrameMessage(Me.AppEnvironment, "$msg_EnterServicePassword", _
                                                "$cpt_IFC300FlowDTM", MessageBoxButtons.OK, _
                                                MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If
        End With

        '
        'Set "reset exists" global flag
        '
        Dim i As Integer
        Dim l_exists As Boolean = False

        ' Scans every data row of the edited grid for a mark and stores the result in the flag
        ' chosen by the grid's control name.
        For i = 1 To l_fg.Rows.Count - 1
            If CBool(l_fg.Item(i, 2)) = True Then
                l_exists = True
                Exit For
            End If
        Next

        If l_fg.Name = "FG_Std" Then
            Me.m_StdBitForResetExists = l_exists
        Else
            Me.m_ExtBitForResetExists = l_exists
        End If

        Me.SetButtonState(True)

    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Every chain starts with a version read, whether it was started by Update or by a reset.
        If Me.OpenConnection(TValidateType.vtTimeout) = True Then
            Me.m_State = eStates.ReadData_InProgress
            Me.SetButtonState(False)

            Me.ReadVersion()
        End If
    End Sub

    Private Sub btnResetMarkedFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetMarkedFlags.Click
        If Me.OpenConnection(TValidateType.vtTimeout) = True Then
            ' m_ResetAllBits is only read after the version and password steps have succeeded.
            Me.m_ResetAllBits = False
            Me.m_State = eStates.WriteData_InProgress
            Me.SetButtonState(False)

            Me.ReadVersion()
        End If
    End Sub

    Private Sub btnResetAllFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetAllFlags.Click
        If Me.OpenConnection(TValidateType.vtTimeout) = True Then
            Me.m_ResetAllBits = True
            Me.m_State = eStates.WriteData_InProgress
            Me.SetButtonState(False)

            Me.ReadVersion()
        End If
    End Sub

    ''' <summary>
    ''' Runs after each transaction and advances the chain. A reset runs ReadVersion, then
    ''' WritePassword, then WriteResetMasks, then ReadDiagnosis, which closes the connection,
    ''' returns to idle and redraws. An Update goes from ReadVersion to ReadDiagnosis.
    ''' </summary>
    Private Sub OperationWithDevice_Success() Handles MyBase.CommTransactionsFinished
        Dim l_VersionNum As Byte

        Select Case Me.m_CommAction
            Case eCommTransAction.ReadVersion
                ' Converts the hex digits at offset 0 of the version value into one byte.
                l_VersionNum = GeneralUse.CUtils.HexToByte(Me.FunctionArguments(C_VersionPrm).Value, 0)
                If l_VersionNum < C_StartVersionNum Then
                    Me.CloseConnection()
                    Me.m_CommAction = eCommTransAction.NoAction
                    Me.m_State = eStates.NoAction
                    Me.SetButtonState(True)
                    GeneralUse.CUtils.FrameMessage(Me.AppEnvironment, "$msg_TooOldVersion", _
                                          "$cpt_IFC300FlowDTM", MessageBoxButtons.OK, _
                                          MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    Select Case m_State
                        Case eStates.ReadData_InProgress
                            Me.ReadDiagnosisHistory()

                        Case eStates.WriteData_InProgress
                            Me.WritePassword()
                    End Select
                End If

            Case eCommTransAction.ReadDiagnosis
                Me.CloseConnection()
                Me.m_CommAction = eCommTransAction.NoAction
                Me.m_State = eStates.NoAction
                Me.SetButtonState(True)
                Me.UpdateGUI()

            Case eCommTransAction.WritePassword
                ' ResetDiagnosisHistory sets the same value again before its write.
                Me.m_CommAction = eCommTransAction.WriteResetMasks
                Me.ResetDiagnosisHistory()

            Case eCommTransAction.WriteResetMasks
                ' Switching to ReadData keeps the buttons disabled during the read that follows
                ' and routes its completion to the final ReadDiagnosis case.
                Me.m_State = eStates.ReadData_InProgress
                Me.ReadDiagnosisHistory()

            ' A completion with nothing in flight is ignored.
            Case eCommTransAction.NoAction
        End Select

    End Sub

    Private Sub OperationWithDevice_Error(ByVal a_args As ICommunicationItemEventArgs) Handles MyBase.CommTransactionsFinishedWithError
        ' Acts only while a chain runs: the connection closes and the state returns to idle
        ' without a redraw, so the grids keep their earlier contents.
        If (Me.m_State <> eStates.NoAction) Then
            Me.CloseConnection()
            Me.m_State = eStates.NoAction
            Me.m_CommAction = eCommTransAction.NoAction
            Me.SetButtonState(True)
        End If
    End Sub

    Private Sub DataToExternalControlUpdated() Handles MyBase.UpdateDataToExternalControlFinished
        ' Recomputes button enabling after the external control update finishes.
        Me.SetButtonState(True)
    End Sub
#End Region

End Class

' Shows a device's standard and extended diagnosis bits in two grids, with a filter checkbox per
' bit, and reads or writes the filter masks over a device connection. PrivateInit builds the bit
' tables from value lists, styles the grids and, when a version parameter has a communication
' item, starts a read at once. Both buttons open the connection and read the version first. The
' CommTransactionsFinished handler then uses m_State and m_CommAction to pick the next step: a
' read goes on to fetch the diagnosis, and a write sends the password, then the masks, then reads
' back. Every finished sequence, failure or too-low version closes the connection and resets both
' fields to NoAction.
#Region " Imports "

Imports PrFunc_pa45e302.GeneralUse
Imports PrFunc_pa45e302.GeneralUse.CUtils
Imports PrFunc_pa45e302.GeneralUse.CCommunication
Imports JALDETO.GUI
Imports JALDETO.GUI.Controls

#End Region

Public Class COriginalDiagnosis
Inherits CJaldetoAuxPrivateGUIComm

#Region "Const"

    'Version Options:
    'Vers.00:   Original Version
    'Vers.01:   Seltene Test Diag. MSB.Bit2...LSB.Bit6  (überlapp. Nebeneinheiten)
    'Vers.02:   +TAPPA-(Temp.Probe) Hardware PIK11_FLOW300_10
    'Vers.03:   +SP Konfiguration (SP3.1): 3 SP-Versorgungszweige, unabhängige Parametrierung
    Private Const C_StartVersionNum As Integer = 3

    'DS_100 Prm.
    Private Const C_VersionPrm As Integer = 0
    ''' <summary>
    ''' The C_ constants are indexes into the function argument array given to the constructor and
    ''' read back through FunctionArguments.
    ''' </summary>
    Private Const C_ServicePassword As Integer = 1
    Private Const C_DTM_AccessLevel As Integer = 2
    'Dictionary.
    Private Const C_DiagStdTable As Integer = 3
    Private Const C_DiagExtTable As Integer = 4
    'DS_103 Prm.
    Private Const C_DiagStdOrg As Integer = 5
    Private Const C_DiagExtOrg As Integer = 6
    Private Const C_DiagStdMaskM As Integer = 7
    Private Const C_DiagExtMaskM As Integer = 8

#End Region

#Region "Private Declarations"

    ''' <summary>
    ''' Each array has one entry per diagnosis bit, in value-list order. InitDiagnosisFlexGrid fills
    ''' it, SetLanguage sets BitName, and TableRow changes on each grid refresh.
    ''' </summary>
    Private m_Diag As T_BitInfo()
    Private m_DiagExt As T_BitInfo()
#End Region

    ''' <summary>
    ''' The runtime constructor. PrivateInit needs the designer controls, so it must run after
    ''' InitializeComponent.
    ''' </summary>
    Public Sub New(ByVal a_args As IKS.DTM.PrivateFunctions.IFunctionArgument(), ByVal a_env As IKS.DTM.PrivateFunctions.IAppEnvironment)
        MyBase.New(a_args, a_env)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        PrivateInit(a_args, a_env)
    End Sub

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Closes any open device connection before the form is disposed.
    ''' </summary>
    Public Overloads Overrides Function Close() As Boolean
        ' Dialog verlassen
        CloseConnection()
        Dispose(True)
        Return MyBase.Close
    End Function

    Public Overloads Overrides Sub SetLanguage(ByVal a_lng As String)
        Try
            MyBase.SetLanguage(a_lng)

            'PrivateFunction dictionary lesen.
            With Me.Translator
                Me.lblHeader.Text = "  " + .GetEntry("OriginalDiagnosis_Header")
                Me.btnUpdate.Text = .GetEntry("btn_Update")
                Me.btnWriteMasks.Text = .GetEntry("btn_WriteMasks")

                Me.lblStdDiag.Text = .GetEntry("Diag_Standard")
                Me.FG_Std(0, 0) = .GetEntry("Diag_colName")
                Me.FG_Std(0, 1) = .GetEntry("Diag_colValue")
                Me.FG_Std(0, 2) = .GetEntry("Diag_colFilter")
                ' m_Diag must already be built by InitDiagnosisFlexGrid; if it is Nothing, the
                ' loop throws and the Catch shows the error.
                For i As Integer = 0 To Me.m_Diag.Length - 1
                    Me.m_Diag(i).BitName = .GetEntry(Me.m_Diag(i).DictionaryID)
                    ' TableRow is the row the bit was last drawn in, as UpdateFlexGridSetBitsFirst
                    ' reorders the rows.
                    Me.FG_Std(m_Diag(i).TableRow, 0) = m_Diag(i).BitName
                Next

                Me.lblDiagExt.Text = .GetEntry("Diag_Extension")
                Me.FG_Ext(0, 0) = .GetEntry("Diag_colName")
                Me.FG_Ext(0, 1) = .GetEntry("Diag_colValue")
                Me.FG_Ext(0, 2) = .GetEntry("Diag_colFilter")
                For i As Integer = 0 To Me.m_DiagExt.Length - 1
                    Me.m_DiagExt(i).BitName = .GetEntry(Me.m_DiagExt(i).DictionaryID)
                    Me.FG_Ext(m_DiagExt(i).TableRow, 0) = m_DiagExt(i).BitName
                Next
            End With
        Catch ex As Exception
            CUtils.ShowException(System.Reflection.MethodBase.GetCurrentMethod, ex, Me.AppEnvironment)
        End Try
    End Sub

#Region "Private functions needed at Init"

    ''' <summary>
    ''' The order matters here. The bit arrays must exist before SetLanguage fills names into the
    ''' grids, and dictionaries must be added before SetLanguage translates.
    ''' </summary>
    Private Sub PrivateInit(ByVal a_args As IKS.DTM.PrivateFunctions.IFunctionArgument(), ByVal a_env As IKS.DTM.PrivateFunctions.IAppEnvironment)
        'Farbschema.
        Me.BackColor = CStyleGuideColors.COLOR_BACK_APP_AREA
        Me.lblHeader.BackColor = CStyleGuideColors.COLOR_BACKGROUND
        Me.Label2.BackColor = CStyleGuideColors.COLOR_BACKGROUND
        Me.btnUpdate.BackColor = Color.Transparent
        Me.btnWriteMasks.BackColor = Color.Transparent

        ' m_State still has its default NoAction here, so buttons depend only on the communication
        ' item and the access level.
        Me.SetButtonState(a_args(C_VersionPrm).CommunicationItem <> "")

        InitDiagnosisFlexGrid(Me.FG_Std, a_args(C_DiagStdTable).Value, m_Diag, a_env)
        InitDiagnosisFlexGrid(Me.FG_Ext, a_args(C_DiagExtTable).Value, m_DiagExt, a_env)

        'GRID Handling.
        'Style zuweisen (Gray-Style auf erste Spalte)
        Dim rangeSTD As C1.Win.C1FlexGrid.CellRange
        rangeSTD = Me.FG_Std.GetCellRange(1, 1, Me.FG_Std.Rows.Count - 1, 1)
        ' One style, copied from FG_Std cell (1,1), is shared by both grids for the value column
        ' and the header row.
        Dim grayStyle As C1.Win.C1FlexGrid.CellStyle = Me.FG_Std.Styles.Add("Gray", Me.FG_Std.GetCellStyle(1, 1))
        grayStyle.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        grayStyle.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        rangeSTD.Style = grayStyle
        rangeSTD = Me.FG_Std.GetCellRange(0, 0, 0, Me.FG_Std.Cols.Count - 1)
        rangeSTD.Style = grayStyle

        Dim rangeEXT As C1.Win.C1FlexGrid.CellRange
        rangeEXT = Me.FG_Ext.GetCellRange(1, 1, Me.FG_Ext.Rows.Count - 1, 1)
        rangeEXT.Style = grayStyle
        rangeEXT = Me.FG_Ext.GetCellRange(0, 0, 0, Me.FG_Ext.Cols.Count - 1)
        rangeEXT.Style = grayStyle
        '//END Style zuweisen

        'Definiert welch dictionaries geladen werden sollen.
        Me.Translator.AddDictionaryFile(System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Namespace)
        Me.Translator.AddDictionaryFile("DTMDataModel")
        'DTM dictionary laden
        Me.SetLanguage(a_env.Language)

        ' With a communication item, the device is read at once. Otherwise no transaction runs and
        ' the grids show the argument values already held.
        If a_args(C_VersionPrm).CommunicationItem <> "" Then
            Me.btnUpdate_Click(Me.btnUpdate, EventArgs.Empty)
        Else
            m_State = eStates.NoAction
            m_CommAction = eCommTransAction.NoAction
        End If

        ' This fills the grids from the current argument values. The ReadDiagnosis step calls
        ' UpdateGUI again after its read completes.
        Me.UpdateGUI()
    End Sub

    ''' <summary>
    ''' a_Diag is ByRef because ReDim makes a new array; without ByRef, m_Diag would stay Nothing.
    ''' Row 0 of the grid is the header, so bit i goes to row i + 1.
    ''' </summary>
    Private Sub InitDiagnosisFlexGrid(ByVal a_fg As C1.Win.C1FlexGrid.C1FlexGrid, ByVal a_TableName As String, ByRef a_Diag() As T_BitInfo, ByVal a_env As IKS.DTM.PrivateFunctions.IAppEnvironment)
        'Alle Diagnosen von ValueList lesen (Name/Value).
        Dim valList As String = GetValueList(a_TableName, "Value", "Name", a_env)

        'Rest auf Array.
        Dim valArray(,) As String = ValueListToArray(valList)

        'Gesamtdiagnosen (ohne leeren Dummy).
        Dim diagCnt As Integer = valArray.Length \ 2
        ' Length of a two-column array counts both columns, so 10 list entries give 20 elements,
        ' diagCnt 10, and 11 grid rows.
        ReDim a_Diag(diagCnt - 1)

        'Flexgrid eintragen.
        a_fg.Rows.Count = diagCnt + 1
        For i As Integer = 0 To diagCnt - 1
            ' Every "$" is removed from the Name column to form the dictionary key that
            ' SetLanguage looks up.
            a_Diag(i).DictionaryID = valArray(i, 1).Replace("$", "")
            ' The Value column holds a bit number that becomes a single-bit mask, for example "5"
            ' gives 1 << 5 = 32.
            a_Diag(i).BitStringPos = 1L << CInt(valArray(i, 0)) 'Name=BitPosition im Grid.
            a_Diag(i).TableRow = i + 1
        Next
    End Sub

    ''' <summary>
    ''' Lists set bits first, then clear bits, each group in table order, and records each bit's new
    ''' row in TableRow. Arrays are references, so the TableRow writes reach m_Diag. For example,
    ''' with value "00000005" the bits at 1 and 4 take rows 1 and 2, and the rest follow.
    ''' </summary>
    Private Sub UpdateFlexGridSetBitsFirst(ByVal a_FG As C1.Win.C1FlexGrid.C1FlexGrid, ByVal a_DiagInfo() As T_BitInfo, ByVal a_DiagValue As String, ByVal a_DiagMaskValue As String)
        Dim bitVal As Boolean
        Dim i, row As Integer

        ' String 0000 in DWORD.
        Dim DiagValue As Long = GetLongFromHex(a_DiagValue, False)
        Dim DiagMask As Long = GetLongFromHex(a_DiagMaskValue, False)
        Dim basePos As Long

        'indicates all together with value
        row = 1
        For i = 0 To a_DiagInfo.Length - 1
            basePos = a_DiagInfo(i).BitStringPos
            bitVal = (DiagValue And basePos) <> 0
            If bitVal Then
                a_DiagInfo(i).TableRow = row
                a_FG.Item(row, 0) = a_DiagInfo(i).BitName
                a_FG.Item(row, 1) = bitVal
                ' The filter cell gets the masked Long, either 0 or the bit's value, not a
                ' Boolean.
                a_FG.Item(row, 2) = DiagMask And basePos

                row += 1
            End If
        Next

        ' The second pass starts at the row after the last set bit, so each row is written once.
        For i = 0 To a_DiagInfo.Length - 1
            basePos = a_DiagInfo(i).BitStringPos
            bitVal = (DiagValue And basePos) <> 0
            If Not bitVal Then
                a_DiagInfo(i).TableRow = row
                a_FG.Item(row, 0) = a_DiagInfo(i).BitName
                a_FG.Item(row, 1) = bitVal
                a_FG.Item(row, 2) = DiagMask And basePos

                row += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps the value-list order and resets TableRow to i + 1. The value column gets the masked
    ''' Long here, not a Boolean.
    ''' </summary>
    Private Sub UpdateFlexGridInTableOrder(ByVal a_FG As C1.Win.C1FlexGrid.C1FlexGrid, ByVal a_DiagInfo() As T_BitInfo, ByVal a_DiagValue As String, ByVal a_DiagMaskValue As String)
        Dim i As Integer

        ' String 0000 in DWORD.
        Dim DiagValue As Long = GetLongFromHex(a_DiagValue, False)
        Dim DiagMask As Long = GetLongFromHex(a_DiagMaskValue, False)
        Dim basePos As Long

        For i = 0 To a_DiagInfo.Length - 1
            a_DiagInfo(i).TableRow = i + 1
            basePos = a_DiagInfo(i).BitStringPos
            a_FG.Item(i + 1, 0) = a_DiagInfo(i).BitName
            a_FG.Item(i + 1, 1) = DiagValue And basePos
            a_FG.Item(i + 1, 2) = DiagMask And basePos
        Next
    End Sub

    ''' <summary>
    ''' Standard diagnosis uses the Std argument pair and extended diagnosis uses the Ext pair. Each
    ''' pair is a value and a mask in hex.
    ''' </summary>
    Private Sub UpdateGUI()
        Me.UpdateFlexGridSetBitsFirst(Me.FG_Std, Me.m_Diag, Me.FunctionArguments(C_DiagStdOrg).Value, Me.FunctionArguments(C_DiagStdMaskM).Value)
        Me.UpdateFlexGridSetBitsFirst(Me.FG_Ext, Me.m_DiagExt, Me.FunctionArguments(C_DiagExtOrg).Value, Me.FunctionArguments(C_DiagExtMaskM).Value)
    End Sub

    ''' <summary>
    ''' Builds a mask with a_Len hex digits, all bits set. It then clears each listed bit whose
    ''' filter cell is False. Bits not in a_Diag stay set. For example, with a_Len 8 and only the
    ''' bit of value 8 unchecked, the result is FFFFFFF7.
    ''' </summary>
    Private Function ExtractMaskFromFlexGrid(ByVal a_fg As C1.Win.C1FlexGrid.C1FlexGrid, ByVal a_Diag() As T_BitInfo, ByVal a_Len As Integer) As String
        Dim mask As Long
        Dim i As Integer

        mask = GetLongFromHex("FFFFFFFFFFFF".Substring(0, a_Len), False)
        For i = 0 To a_Diag.Length - 1
            ' TableRow is used, not i + 1, because UpdateFlexGridSetBitsFirst reorders rows on every
            ' refresh. Reading by TableRow takes each bit's filter from the row it was last drawn
            ' in.
            If CType(a_fg(a_Diag(i).TableRow, 2), Boolean) = False Then
                mask = mask And (Not a_Diag(i).BitStringPos)
            End If
        Next

        Return GetHexFromLong(mask, a_Len, False)
    End Function
#End Region

#Region "Button Enable"
    ''' <summary>
    ''' Reading needs a communication item on the version parameter. Writing also needs access level
    ''' 1 or higher. Both buttons stay disabled while a transaction is in progress.
    ''' </summary>
    Private Sub SetButtonState(ByVal a_ena As Boolean)
        Dim readEnabled As Boolean = False
        Dim writeEnabled As Boolean = False


        If a_ena Then
            'Zugriffsrechte (Konversation zwischen Konstruktor und open Event).
            readEnabled = (Me.FunctionArguments(C_VersionPrm).CommunicationItem <> "")
            If Me.FunctionArguments(C_DTM_AccessLevel).IntValue >= 1 Then
                writeEnabled = readEnabled
            End If
        End If

        Me.btnUpdate.Enabled = (readEnabled And Me.m_State = eStates.NoAction)
        Me.btnWriteMasks.Enabled = (writeEnabled And Me.m_State = eStates.NoAction)
    End Sub

#End Region

#Region "Communication"

#Region "Communication Open / Close"

    ''' <summary>
    ''' Set only by a successful openConnection and cleared by CloseConnection, so the connection is
    ''' closed at most once.
    ''' </summary>
    Private m_IsConnectionOpened As Boolean

    Private Function OpenConnection(ByVal a_type As IKS.DTM.PrivateFunctions.TValidateType) As Boolean
        ' An already open connection returns False, so a second click during a transaction exits
        ' without starting another. A missing ICommunication also returns False.
        If Me.m_IsConnectionOpened Then Return False
        If Not IsNothing(Me.ICommunication) Then
            Me.m_IsConnectionOpened = Me.ICommunication.openConnection(a_type)
        End If

        Return Me.m_IsConnectionOpened
    End Function

    Private Sub CloseConnection()
        If Me.m_IsConnectionOpened Then
            If Not IsNothing(Me.ICommunication) Then
                Me.ICommunication.closeConnection()
            End If

            Me.m_IsConnectionOpened = False
        End If
    End Sub

#End Region

#Region " Data Transfer to / from Device "
    ''' <summary>
    ''' Records which transfer is pending, so the completion handler knows what just finished.
    ''' </summary>
    Private Enum eCommTransAction
        NoAction = 0
        ReadVersion = 1
        ReadDiagnosis = 2
        WritePassword = 3
        WriteMasks = 4
    End Enum

    ''' <summary>
    ''' Records what the user asked for, so the handler can choose the step after the version read.
    ''' </summary>
    Private Enum eStates
        NoAction
        ReadData_InProgress
        WriteData_InProgress
    End Enum

    Private m_State As eStates
    Private m_CommAction As eCommTransAction
    Private Sub ReadVersion()
        m_CommAction = eCommTransAction.ReadVersion
        ReadFromDevice(Me.FunctionArguments(C_VersionPrm))
    End Sub

    '#########################################
    '#########################################
    '#########################################
    Private Sub ReadDiagnosisData()
        ' The reads fill these four arguments, which UpdateGUI reads.
        Dim args(3) As IKS.DTM.PrivateFunctions.IFunctionArgument
        args(0) = Me.FunctionArguments(C_DiagStdOrg)
        args(1) = Me.FunctionArguments(C_DiagExtOrg)
        args(2) = Me.FunctionArguments(C_DiagStdMaskM)
        args(3) = Me.FunctionArguments(C_DiagExtMaskM)

        m_CommAction = eCommTransAction.ReadDiagnosis
        ReadFromDevice(args)
    End Sub
    Private Sub WritePassword()
        m_CommAction = eCommTransAction.WritePassword
        WriteToDevice(Me.FunctionArguments(C_ServicePassword))
    End Sub
    Private Sub WriteDiagnosisMask()
        Dim args(1) As IKS.DTM.PrivateFunctions.IFunctionArgument

        ' The standard mask has 8 hex digits and the extended mask has 12.
        Me.FunctionArguments(C_DiagStdMaskM).Value = ExtractMaskFromFlexGrid(Me.FG_Std, m_Diag, 8)
        Me.FunctionArguments(C_DiagExtMaskM).Value = ExtractMaskFromFlexGrid(Me.FG_Ext, m_DiagExt, 12)

        args(0) = Me.FunctionArguments(C_DiagStdMaskM)
        args(1) = Me.FunctionArguments(C_DiagExtMaskM)
        m_CommAction = eCommTransAction.WriteMasks
        WriteToDevice(args)
    End Sub

#End Region

#End Region

#Region "FlexGrid Events"

    ''' <summary>
    ''' The name column takes all width beyond 200 pixels, leaving that space for the value and
    ''' filter columns.
    ''' </summary>
    Private Sub FlexGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles FG_Ext.Resize, FG_Std.Resize
        With DirectCast(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            If .Width > 200 Then
                .Cols(0).Width = .Width - 200
            End If
        End With
    End Sub

    Private Sub FlexGrid_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles FG_Ext.ValidateEdit, FG_Std.ValidateEdit
        'Only the owner can change Mask Bits
        If e.Col = 2 AndAlso Me.FunctionArguments(C_DTM_AccessLevel).IntValue < 1 Then
            CUtils.FrameMessage(AppEnvironment, "$msg_EnterServicePassword", "$cpt_IFC300FlowDTM", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "GUI Events"

    ''' <summary>
    ''' Connection state and the button lock are set before the version read. The rest of the read
    ''' follows in OperationWithDevice_Success.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        If OpenConnection(IKS.DTM.PrivateFunctions.TValidateType.Online_Service) = False Then Exit Sub
        Me.m_State = eStates.ReadData_InProgress
        Me.SetButtonState(False)

        Me.ReadVersion()
    End Sub

    Private Sub btnWriteMasks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteMasks.Click
        If OpenConnection(IKS.DTM.PrivateFunctions.TValidateType.Online_Service) = False Then Exit Sub
        ' A write also starts with the version read. WriteData_InProgress makes the handler send
        ' the password next instead of reading the diagnosis.
        Me.m_State = eStates.WriteData_InProgress
        Me.SetButtonState(False)

        Me.ReadVersion()
    End Sub

#End Region

#Region " Communication Events "

    ''' <summary>
    ''' Each step starts the next one, so the write order is version, password, masks, then a
    ''' read-back. Only a completed diagnosis read, or a version below C_StartVersionNum, ends the
    ''' sequence.
    ''' </summary>
    Private Sub OperationWithDevice_Success() Handles Me.CommTransactionsFinished
        Select Case m_CommAction
            Case eCommTransAction.ReadVersion
                ' A version below C_StartVersionNum stops the sequence, re-enables the buttons and
                ' shows a message. Nothing is written in that case.
                Dim version As Byte = HexToByte(Me.FunctionArguments(C_VersionPrm).Value, 0)
                If version < C_StartVersionNum Then
                    Me.CloseConnection()
                    Me.m_CommAction = eCommTransAction.NoAction
                    Me.m_State = eStates.NoAction
                    Me.SetButtonState(True)
                    CUtils.FrameMessage(AppEnvironment, "$msg_TooOldVersion", "$cpt_IFC300FlowDTM", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If


                Select Case m_State
                    Case eStates.ReadData_InProgress
                        Me.ReadDiagnosisData()
                    Case eStates.WriteData_InProgress
                        Me.WritePassword()
                End Select
            Case eCommTransAction.ReadDiagnosis
                Me.CloseConnection()
                Me.m_CommAction = eCommTransAction.NoAction
                Me.m_State = eStates.NoAction
                Me.SetButtonState(True)

                Me.UpdateGUI()

            Case eCommTransAction.WritePassword
                m_CommAction = eCommTransAction.WriteMasks
                Me.WriteDiagnosisMask()

            Case eCommTransAction.WriteMasks
                ' After writing, the state switches to reading, so the grids show the masks as the
                ' device now holds them.
                m_State = eStates.ReadData_InProgress
                Me.ReadDiagnosisData()

            Case eCommTransAction.NoAction
                'Do not change anything...
        End Select
    End Sub

    Private Sub OperationWithDevice_Error(ByVal a_args As IKS.DTM.PrivateFunctions.ICommunicationItemEventArgs) Handles Me.CommTransactionsFinishedWithError
        ' Errors that come while no sequence is running are ignored. Otherwise the connection
        ' closes and the buttons come back.
        If (m_State = eStates.NoAction) Then Exit Sub

        Me.CloseConnection()
        Me.m_State = eStates.NoAction
        Me.m_CommAction = eCommTransAction.NoAction
        Me.SetButtonState(True)
    End Sub

    'Wegen CommBtn Update.
    Private Sub DataToExternalControlUpdated() Handles Me.UpdateDataToExternalControlFinished
        'Knopf nur dann zulassen, wenn auch nach Versionscheck VB.6 eine Funktion angeschlossen ist
        Me.SetButtonState(True)
    End Sub

#End Region

#Region "Public Structures"

    ''' <summary>
    ''' A value type, so the code changes elements through the array index, as in
    ''' a_DiagInfo(i).TableRow = row. A copy would not change the array.
    ''' </summary>
    Public Structure T_BitInfo
        Public BitStringPos As Long
        Public TableRow As Integer
        Public DictionaryID As String
        Public BitName As String
    End Structure

#End Region

End Class

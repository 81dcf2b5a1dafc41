' Shows the names of device messages whose bits are set in five message parameters, one grid row
' per active bit. At construction, each of five value-list tables named by the function arguments
' becomes a bit-mask table. UpdateGUI rebuilds the rows from the current integer values of the
' five parameters. Reading works as a small state machine: ReadVersion reads the firmware version,
' and the CommTransactionsFinished handler then either stops or reads the five parameters. While
' the cyclic update box stays checked, each finished read starts the next one. A communication
' error or an unchecked box ends the loop and closes the connection.
#Region "MIDETRA Import"

Imports IKS.DTM.PrivateFunctions
Imports MIDETRA.GeneralUse
Imports PrFunc_pa45e302.GeneralUse

#End Region

#Region "DeviceSpecific Import"

Imports C1.Win.C1FlexGrid

#End Region

''' <summary>
''' Displays the current device messages in a table
''' </summary>
''' <remarks></remarks>
Public Class CDisplayMessages
    Inherits JALDETO.GUI.CJaldetoAuxPrivateGUIComm

#Region "Declaration Area"

    ''' <summary>
    ''' One message entry: BitPos holds the mask (1 shifted left by the bit number), not the bit
    ''' number itself, and Name is a translator key with any "$" removed.
    ''' </summary>
    Public Structure T_BitInfo
        Dim BitPos As Int64
        Dim Name As String
    End Structure

    ' index of prm at function 
    Const C_StartVersionNum As Integer = 3
    ''' <summary>
    ''' The version argument also decides whether cyclic updating is offered, since an empty
    ''' CommunicationItem disables the checkbox.
    ''' </summary>
    Const C_VersionPrm As Integer = 0 'index PrmVersionDeviceFunctionsFirmware_ at function 
    
    ''' <summary>
    ''' Each odd index names a value-list table, and the even index after it names the parameter
    ''' whose integer value is tested against that table's masks.
    ''' </summary>
    Const C_ErrorTable As Integer = 1      'index TableErrorMessages_ 
    Const C_ErrorPrm As Integer = 2        'index PrmDispErrors_ 
    Const C_ApplicationTable As Integer = 3    'index TableApplicationMessages_
    Const C_ApplicationPrm As Integer = 4      'index PrmDispApplication_
    Const C_UncertainTable As Integer = 5      'index TableUncertainMessages_
    Const C_UncertainPrm As Integer = 6        'index PrmDispUncertain_
    Const C_ChecksTable As Integer = 7       'index TableFuncChecksMessages_ 
    Const C_ChecksPrm As Integer = 8         'index PrmDispChecks_ 
    Const C_InformationTable As Integer = 9 'index TableInformationMessages_
    Const C_InformationPrm As Integer = 10  'index PrmDispInfo_

    ''' <summary>
    ''' Each array is filled once by AddBitTable in PrivateInit and is paired with its parameter in
    ''' UpdateGUI.
    ''' </summary>
    Private m_DisErrors() As T_BitInfo
    Private m_DisApplication() As T_BitInfo
    Private m_DisUncertain() As T_BitInfo
    Private m_DisChecks() As T_BitInfo
    Private m_DisInformation() As T_BitInfo

    ''' <summary>
    ''' Tells the CommTransactionsFinished handler which read has just ended; NoAction means no read
    ''' is running, and the error handler ignores errors in that state.
    ''' </summary>
    Private m_State As eStates

    Private Enum eStates
        NoAction = 0
        ReadVersion = 1
        ReadMessages = 2
    End Enum

    ''' <summary>
    ''' Lets OpenConnection skip a second open and CloseConnection skip a close when nothing was
    ''' opened.
    ''' </summary>
    Private m_IsConnectionOpened As Boolean

    ''' <summary>
    ''' Set only at the end of PrivateInit, so the resize handler does not rebuild the grid before
    ''' the bit tables exist.
    ''' </summary>
    Private m_InitializationIsDone As Boolean

#End Region

#Region "Initialisation Area"

    ''' <summary>
    ''' Create a new instance of the message display.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <creation date="01.05.2006" author=""></creation>
    ''' <history></history>
    Public Sub New(ByVal a_args() As IFunctionArgument, ByVal a_env As IAppEnvironment)
        MyBase.New(a_args, a_env)
        m_InitializationIsDone = False

        'This call is required for the Windows Form Designer
        InitializeComponent()

        ' Runs after InitializeComponent because it styles and fills the controls created there.
        PrivateInit(a_args, a_env)
    End Sub

    ''' <summary>
    ''' Required as Std Constructor behind the abstract real constructor
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        m_InitializationIsDone = False
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' CloseDialog this and release all used resources.
    ''' </summary>
    Public Overrides Function Close() As Boolean
        ' Unchecking first means a read loop that is still running will not start another read
        ' when it finishes.
        If cbxCyclicUpdate.Checked Then
            cbxCyclicUpdate.Checked = False
        End If
        CloseConnection()
        Dispose(True)
        Return MyBase.Close()
    End Function

#End Region

#Region "Language Translation"
    Public Overrides Sub SetLanguage(ByVal a_lng As String)
        Try
            MyBase.SetLanguage(a_lng)
            With Me.Translator
                lblHeader.Text = "  " & .GetEntry("DispMess_Header")
                cbxCyclicUpdate.Text = .GetEntry("cbx_CyclicUpdate")
                lblMessages.Text = .GetEntry("DispMess_TableHeader")

                ' Row 0 is the single header row; all message rows are appended below it.
                FG_Table.Item(0, 0) = .GetEntry("Diag_colName")

                ' The rows hold only the active messages of all five tables, so they are listed
                ' again in the new language.
                UpdateGUI()
            End With
        Catch ex As Exception
            Call CUtils.ShowException(System.Reflection.MethodBase.GetCurrentMethod, ex, AppEnvironment)
        End Try

    End Sub
#End Region

    Private Sub PrivateInit(ByVal a_args() As IFunctionArgument, ByVal a_env As IAppEnvironment)
        ' Set back color
        Me.BackColor = JALDETO.GUI.CStyleGuideColors.COLOR_BACK_APP_AREA

        lblHeader.BackColor = JALDETO.GUI.CStyleGuideColors.COLOR_BACKGROUND
        Label2.BackColor = JALDETO.GUI.CStyleGuideColors.COLOR_BACKGROUND

        cbxCyclicUpdate.BackColor = JALDETO.GUI.CStyleGuideColors.COLOR_BACKGROUND

        ' With no communication item for the version parameter, no device read is ever started and
        ' the state stays NoAction.
        cbxCyclicUpdate.Enabled = (Me.FunctionArguments(C_VersionPrm).CommunicationItem <> "")

        AddBitTable(m_DisErrors, a_args(C_ErrorTable).Value, a_env)
        AddBitTable(m_DisApplication, a_args(C_ApplicationTable).Value, a_env)
        AddBitTable(m_DisUncertain, a_args(C_UncertainTable).Value, a_env)
        AddBitTable(m_DisChecks, a_args(C_ChecksTable).Value, a_env)
        AddBitTable(m_DisInformation, a_args(C_InformationTable).Value, a_env)

        Dim myStyle As CellStyle
        Dim gray As C1.Win.C1FlexGrid.CellRange
        ' Gives the header cell its own copy of its current style, with the text centered.
        gray = FG_Table.GetCellRange(0, 0, 0, 0)
        myStyle = FG_Table.Styles.Add("Gray", FG_Table.GetCellStyle(0, 0))
        myStyle.TextAlign = TextAlignEnum.CenterCenter
        gray.Style = myStyle

        ' The dictionaries are loaded before SetLanguage, so its GetEntry calls can find the
        ' texts.
        Me.Translator.AddDictionaryFile("PrFunc_pa45e302")
        Me.Translator.AddDictionaryFile("DTMDataModel")
        SetLanguage(a_env.Language)

        Call UpdateGUI()

        ' Starts one read pass even with the box unchecked: version first, then the messages once,
        ' then CloseConnection and NoAction.
        If cbxCyclicUpdate.Enabled Then
            ReadVersion()
        Else
            m_State = eStates.NoAction
        End If

        m_InitializationIsDone = True

    End Sub

    ''' <summary>
    ''' Column 0 of the value list holds the bit number and column 1 the name. The array has two
    ''' columns, so Length\2 is the row count: 3 rows give Length 6 and size 3. An empty list gives
    ''' ReDim (-1), which is an empty array, and the loop does not run.
    ''' </summary>
    Private Sub AddBitTable(ByRef a_Diag() As T_BitInfo, ByVal a_TableName As String, ByVal a_env As IAppEnvironment)
        Dim valueList As String = CUtils.GetValueList(a_TableName, "Value", "Name", a_env)
        Dim table(,) As String = CUtils.ValueListToArray(valueList)
        Dim size As Integer = table.Length \ 2

        ReDim a_Diag(size - 1)

        Dim index As Integer
        For index = 0 To size - 1
            a_Diag(index).Name = table(index, 1).Replace("$", "")
            ' 1L keeps the shift in Int64; bit number 5 gives mask 32.
            a_Diag(index).BitPos = 1L << CInt(table(index, 0))
        Next

    End Sub

#Region "Read and Write Area"

    ''' <summary>
    ''' initialisating of the GUI
    ''' </summary>
    ''' <remarks></remarks>
    ''' <creation date="01.05.2006" author=""></creation>
    ''' <history></history>
    Private Sub UpdateGUI()
        ' Drops every message row and keeps only the header.
        FG_Table.Rows.Count = 1

        UpdateMessages(m_DisErrors, Me.FunctionArguments(C_ErrorPrm).IntValue)
        UpdateMessages(m_DisApplication, Me.FunctionArguments(C_ApplicationPrm).IntValue)
        UpdateMessages(m_DisUncertain, Me.FunctionArguments(C_UncertainPrm).IntValue)
        UpdateMessages(m_DisChecks, Me.FunctionArguments(C_ChecksPrm).IntValue)
        UpdateMessages(m_DisInformation, Me.FunctionArguments(C_InformationPrm).IntValue)

        ' Activate or deactivate scrollbar
        If FG_Table.Rows.Count = 1 Then
            FG_Table.ScrollBars = System.Windows.Forms.ScrollBars.None
        Else
            FG_Table.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            If FG_Table.ScrollBarsVisible <> System.Windows.Forms.ScrollBars.Vertical Then
                FG_Table.ScrollBars = System.Windows.Forms.ScrollBars.None
            End If
        End If

        ' Padding to 100 rows comes after the scrollbar decision, so the empty filler rows do not
        ' force a bar.
        FG_Table.Rows.Count = 100

        ' Disable Selection
        FG_Table.Select(0, 0)

    End Sub

    ''' <summary>
    ''' Adds a row to the grid for each set bit
    ''' </summary>
    ''' <remarks></remarks>
    ''' <creation date="01.05.2006" author=""></creation>
    ''' <history></history>
    Private Sub UpdateMessages(ByVal a_BitInfo() As T_BitInfo, ByVal a_BitString As Integer)
        ' Appends rows in table order for each mask found in the value. Example: a value of 40
        ' against masks 8 and 32 adds two rows. The Integer is widened to Int64 for the And.
        Dim index As Integer
        Dim bitPos As Int64
        Dim newLine As Integer
        For index = 0 To a_BitInfo.Length - 1
            bitPos = a_BitInfo(index).BitPos
            If (a_BitString And bitPos) <> 0 Then
                newLine = FG_Table.Rows.Count
                FG_Table.Rows.Count += 1
                ' The name is translated on every rebuild, so a language change is picked up.
                Me.FG_Table.Item(newLine, 0) = Translator.GetEntry(a_BitInfo(index).Name)
            End If

        Next
    End Sub


    ''' <summary>
    ''' Opens the communication
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <creation date="01.05.2006" author=""></creation>
    ''' <history></history>
    Private Function OpenConnection(ByVal a_type As IKS.DTM.PrivateFunctions.TValidateType) As Boolean
        ' Returns False when a connection is already open, without opening it again.
        If m_IsConnectionOpened Then
            Return False
        End If
        ' With no ICommunication, the flag stays False and so does the result.
        If Not IsNothing(Me.ICommunication) Then
            m_IsConnectionOpened = Me.ICommunication.openConnection(a_type)
        End If
        Return m_IsConnectionOpened
    End Function

    ''' <summary>
    ''' Closes the communication
    ''' </summary>
    ''' <remarks></remarks>
    ''' <creation date="01.05.2006" author=""></creation>
    ''' <history></history>
    Private Sub CloseConnection()
        If Not m_IsConnectionOpened Then Return
        If Not IsNothing(Me.ICommunication) Then
            Me.ICommunication.closeConnection()
        End If
        m_IsConnectionOpened = False
    End Sub

    Private Sub ReadVersion()
        m_State = eStates.ReadVersion
        ' The result arrives through CommTransactionsFinished, which uses m_State to continue.
        Call ReadFromDevice(Me.FunctionArguments(C_VersionPrm))
    End Sub

    Private Sub ReadMessages()
        ' All five message parameters are read in one request. The state is set before the call so
        ' the finish handler knows which read ended.
        Dim prmList(4) As IFunctionArgument
        prmList(0) = Me.FunctionArguments(C_ErrorPrm)
        prmList(1) = Me.FunctionArguments(C_ApplicationPrm)
        prmList(2) = Me.FunctionArguments(C_UncertainPrm)
        prmList(3) = Me.FunctionArguments(C_ChecksPrm)
        prmList(4) = Me.FunctionArguments(C_InformationPrm)
        m_State = eStates.ReadMessages
        ReadFromDevice(prmList)
    End Sub

#End Region

#Region "Event handler Area"

    ''' <summary>
    ''' The scrollbar decision depends on the visible height, so the rows are rebuilt after a
    ''' resize.
    ''' </summary>
    Private Sub FlexGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles FG_Table.Resize
        If m_InitializationIsDone Then
            Call UpdateGUI()
        End If
    End Sub

    ''' <summary>
    ''' Dis- and activate the function when change the status of the cbxCyclicUpdate
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <creation date="01.05.2006" author=""></creation>
    ''' <history></history>
    Private Sub cbxCyclicUpdate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxCyclicUpdate.CheckedChanged
        ' Checking the box opens the connection and restarts with the version check. Unchecking it
        ' only redraws, and the running loop stops at its next finished read.
        If cbxCyclicUpdate.Checked Then
            OpenConnection(IKS.DTM.PrivateFunctions.TValidateType.Write)
            ReadVersion()
        End If
        UpdateGUI()
    End Sub

    Private Sub OperationWithDevice_Success() Handles Me.CommTransactionsFinished
        Select Case m_State
            Case eStates.ReadVersion
                ' The version is taken from the first byte of the parameter's hex value.
                Dim firmwareVersion As Byte = CUtils.HexToByte(Me.FunctionArguments(C_VersionPrm).Value, 0)
                ' A version below C_StartVersionNum (3), e.g. 2, ends the reading with the message,
                ' and no message parameters are read.
                If firmwareVersion < C_StartVersionNum Then
                    CloseConnection()
                    m_State = eStates.NoAction
                    ' Unchecking the box also raises CheckedChanged, which redraws the grid.
                    cbxCyclicUpdate.Checked = False
                    CUtils.FrameMessage( _
                        Me.AppEnvironment, _
                        "$msg_TooOldVersion", _
                        "$cpt_IFC300FlowDTM", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information, _
                        MessageBoxDefaultButton.Button1)
                Else
                    'start readfromdevice
                    ReadMessages()
                End If
            Case eStates.ReadMessages
                ' Each finished read starts the next one for as long as the box stays checked.
                If cbxCyclicUpdate.Checked Then
                    'start readfromdevice
                    ReadMessages()
                Else
                    CloseConnection()
                    m_State = eStates.NoAction
                End If
                ' The grid is redrawn after every message read, so it shows the newly read values.
                UpdateGUI()
        End Select
    End Sub
    Private Sub OperationWithDevice_Error(ByVal a_args As ICommunicationItemEventArgs) Handles Me.CommTransactionsFinishedWithError
        ' Errors outside a running read are ignored; otherwise the loop ends and the connection is
        ' closed.
        If m_State <> eStates.NoAction Then
            m_State = eStates.NoAction
            CloseConnection()
            cbxCyclicUpdate.Checked = False
        End If
    End Sub

    Private Sub DataToExternalControlUpdated() Handles Me.UpdateDataToExternalControlFinished
        ' After external data updates, availability follows the error parameter's communication
        ' item, not the version parameter's as it does at construction.
        cbxCyclicUpdate.Enabled = (Me.FunctionArguments(C_ErrorPrm).CommunicationItem <> "")
        If Not cbxCyclicUpdate.Enabled Then
            cbxCyclicUpdate.Checked = False
        End If
    End Sub

#End Region

End Class

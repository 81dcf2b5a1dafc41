' Displays a device measurement (value, quality, limit and unit, plus a bar graph between low and
' high range when range arguments are supplied), each control bound to a function argument picked
' by the C_ constants. Construction binds the controls, translates their texts and then either
' starts one read or just refreshes the display. ReadMeasurement passes a packed subset of
' arguments to ReadFromDevice and sets m_State. The base class's completion events then either
' chain another read while cyclic update is checked, or close the connection and return to
' NoAction. Completions arriving while m_State is NoAction are ignored, and each finished read
' ends in UpdateGUI.
Imports JALDETO.GUI.Controls
Imports JALDETO.GUI
Imports JALDETO.GUI.GeneralUse
Imports JALDETO.GUI.BusinessObjects
Imports IKS.DTM.PrivateFunctions

Public Class CProfibusMeasurement
    Inherits CJaldetoAuxPrivateGUIComm

#Region "Private Enumerations"
    ''' <summary>
    ''' NoAction means no read from this form is outstanding; ReadMeasurement marks one in flight,
    ''' and the comm callbacks check for it.
    ''' </summary>
    Private Enum eStates As Integer
        NoAction = 0
        ReadMeasurement = 1
    End Enum
#End Region

#Region "Members"
    Private Const C_UnitTableName As Integer = 0
    Private Const C_QualityTableName As Integer = 1
    Private Const C_LimitTableName As Integer = 2

    ''' <summary>
    ''' Indexes into the function argument array. ReadMeasurement subtracts C_OutValue from them so
    ''' the packed array starts at index 0.
    ''' </summary>
    Private Const C_OutValue As Integer = 3
    Private Const C_OutQuality As Integer = 4
    Private Const C_OutLimit As Integer = 5
    Private Const C_OutUnit As Integer = 6
    Private Const C_LowRange As Integer = 7
    Private Const C_HighRange As Integer = 8
    Private m_BargraphColor As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 93, 168)

    Private m_ShowBarGraph As Boolean
    ''' <summary>
    ''' True only between a successful openConnection and CloseConnection, so the connection is
    ''' opened and closed at most once.
    ''' </summary>
    Private m_IsConnectionOpened As Boolean
    Private m_State As eStates
#End Region

#Region "Constructor - Destructor"
    ''' <summary>
    ''' InitializeComponent must run before PrivateInit, which binds the controls and may start a
    ''' device read.
    ''' </summary>
    Public Sub New(ByVal a_args() As IKS.DTM.PrivateFunctions.IFunctionArgument, ByVal a_env As IKS.DTM.PrivateFunctions.IAppEnvironment)
        MyBase.New(a_args, a_env)

        InitializeComponent()
        PrivateInit(a_args, a_env)
        Me.ValueBar.BarColor = m_BargraphColor
    End Sub

    ''' <summary>
    ''' Designer constructor: no arguments are bound and PrivateInit does not run.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Public Overrides Function Close() As Boolean
        ' Unchecking first means a read that is still completing will not chain another read. The
        ' change event itself only refreshes the display.
        If cbxCyclicUpdate.Checked Then
            cbxCyclicUpdate.Checked = False
        End If

        CloseConnection()
        Dispose(True)
        Return MyBase.Close()
    End Function


#Region " GUI Translation "

    ''' <summary>
    ''' Translation errors are shown through ShowException instead of reaching the caller.
    ''' </summary>
    Public Overloads Overrides Sub SetLanguage(ByVal a_lng As String)
        Try
            MyBase.SetLanguage(a_lng)

            pcOutVal.SetLanguage(Translator)
            cpOutQuality.SetLanguage(Translator)
            cpOutLimit.SetLanguage(Translator)
            cpHighRange.SetLanguage(Translator)
            cpLowRange.SetLanguage(Translator)

            lblHeader.Text = "  " & Translator.GetEntry("Measurement_Header")
            cbxCyclicUpdate.Text = Translator.GetEntry("cbx_CyclicUpdate")
        Catch ex As Exception
            GeneralUse.CUtils.ShowException(System.Reflection.MethodBase.GetCurrentMethod, ex, Me.AppEnvironment)
        End Try
    End Sub

#End Region

#Region "Private Methods"
    Private Sub PrivateInit(ByVal a_args() As IKS.DTM.PrivateFunctions.IFunctionArgument, ByVal a_env As IKS.DTM.PrivateFunctions.IAppEnvironment)
        ' Cyclic reading is offered only when the value argument has a communication item to read
        ' from.
        cbxCyclicUpdate.Enabled = (FunctionArguments(C_OutValue).CommunicationItem <> "")

        Me.BackColor = CStyleGuideColors.COLOR_BACK_APP_AREA
        lblHeader.BackColor = CStyleGuideColors.COLOR_BACKGROUND
        Label2.BackColor = CStyleGuideColors.COLOR_BACKGROUND
        cbxCyclicUpdate.BackColor = CStyleGuideColors.COLOR_BACKGROUND

        ' True when the array extends past index 7. For example, 9 arguments reach C_HighRange
        ' (8); with fewer, the bar and the range controls are hidden.
        m_ShowBarGraph = (a_args.Length > C_LowRange)

        pcOutVal.AppEnv = a_env
        pcOutVal.FuncArg = a_args(C_OutValue)
        pcOutVal.Locked = True

        cpOutQuality.AppEnv = a_env
        cpOutQuality.FuncArg = a_args(C_OutQuality)
        cpOutQuality.Locked = True

        cpOutLimit.AppEnv = a_env
        cpOutLimit.FuncArg = a_args(C_OutLimit)
        cpOutLimit.Locked = True

        cpUnit.AppEnv = a_env
        cpUnit.FuncArg = a_args(C_OutUnit)
        ' cpUnit stays hidden; UpdateGUI uses it only to turn the unit code into text.
        cpUnit.Visible = False

        If m_ShowBarGraph Then
            cpHighRange.AppEnv = a_env
            cpHighRange.FuncArg = a_args(C_HighRange)
            cpHighRange.Locked = True

            cpLowRange.AppEnv = a_env
            cpLowRange.FuncArg = a_args(C_LowRange)
            cpLowRange.Locked = True
        Else
            ValueBar.Visible = False
            cpHighRange.Visible = False
            cpLowRange.Visible = False
        End If

        ' Add the translations
        Me.Translator.AddDictionaryFile("PrFunc_pa45e302")
        Me.Translator.AddDictionaryFile("DTMDataModel")

        SetLanguage(a_env.Language)

        UpdateGUI()

        ' Clears the units set by the first UpdateGUI. The next UpdateGUI, after a read or a
        ' checkbox change, sets them again; without a read it runs at once.
        pcOutVal.Unit = ""
        cpHighRange.Unit = ""
        cpLowRange.Unit = ""

        If cbxCyclicUpdate.Enabled Then
            ' When cyclic update is enabled but unchecked, this is a single read. Its success
            ' callback finds the box unchecked, resets m_State and refreshes.
            ReadMeasurement()
        Else
            m_State = eStates.NoAction
            UpdateGUI()
        End If
    End Sub

    Private Sub UpdateGUI()
        ' Every control gets the same value, -1 cast to e_DataState, as its DataState on each
        ' refresh.
        Dim lState As CParameterControl.e_DataState = CType(-1, CParameterControl.e_DataState)

        cpUnit.IntValue = FunctionArguments(C_OutUnit).IntValue
        Dim lUnitstr As String = cpUnit.Proc ' get the real unit

        pcOutVal.DblValue = FunctionArguments(C_OutValue).DoubleValue
        pcOutVal.Unit = lUnitstr
        pcOutVal.DataState = lState

        cpOutQuality.IntValue = FunctionArguments(C_OutQuality).IntValue
        cpOutQuality.DataState = lState

        cpOutLimit.IntValue = FunctionArguments(C_OutLimit).IntValue
        cpOutLimit.DataState = lState

        If m_ShowBarGraph Then
            cpHighRange.DblValue = FunctionArguments(C_HighRange).DoubleValue
            cpHighRange.DataState = lState
            cpHighRange.Unit = lUnitstr

            cpLowRange.DblValue = FunctionArguments(C_LowRange).DoubleValue
            cpLowRange.DataState = lState
            cpLowRange.Unit = lUnitstr

            ' The bar scale follows the range arguments on each refresh, so a read that changes
            ' the range also rescales the bar.
            ValueBar.ScaleMax = FunctionArguments(C_HighRange).DoubleValue
            ValueBar.ScaleMin = FunctionArguments(C_LowRange).DoubleValue
            ValueBar.Value = FunctionArguments(C_OutValue).DoubleValue
        End If

    End Sub

    ''' <summary>
    ''' Returns False when the connection is already open and also when ICommunication is Nothing.
    ''' The caller ignores the result.
    ''' </summary>
    Private Function OpenConnection(ByVal a_type As TValidateType) As Boolean
        If m_IsConnectionOpened Then
            Return False
        End If
        If Not IsNothing(Me.ICommunication) Then
            m_IsConnectionOpened = Me.ICommunication.openConnection(a_type)
        End If
        Return m_IsConnectionOpened
    End Function

    ''' <summary>
    ''' Does nothing unless this form opened the connection, so Close and both callbacks can call it
    ''' without closing twice.
    ''' </summary>
    Private Sub CloseConnection()
        If m_IsConnectionOpened Then
            If Not IsNothing(Me.ICommunication) Then
                Me.ICommunication.closeConnection()
            End If
            m_IsConnectionOpened = False
        End If
    End Sub

    Private Sub ReadMeasurement()
        ' Holds four slots (0..3), each at its argument index minus C_OutValue: OutValue 3 goes to
        ' 0 and OutUnit 6 goes to 3.
        Dim lCommunicationArgs(3) As IKS.DTM.PrivateFunctions.IFunctionArgument

        lCommunicationArgs(C_OutValue - C_OutValue) = Me.FunctionArguments(C_OutValue)
        lCommunicationArgs(C_OutQuality - C_OutValue) = Me.FunctionArguments(C_OutQuality)
        lCommunicationArgs(C_OutLimit - C_OutValue) = Me.FunctionArguments(C_OutLimit)
        lCommunicationArgs(C_OutUnit - C_OutValue) = Me.FunctionArguments(C_OutUnit)

        If m_ShowBarGraph Then
            ' Grows the array to six slots and keeps the first four; LowRange 7 goes to 4 and
            ' HighRange 8 goes to 5.
            ReDim Preserve lCommunicationArgs(5)
            lCommunicationArgs(C_LowRange - C_OutValue) = Me.FunctionArguments(C_LowRange)
            lCommunicationArgs(C_HighRange - C_OutValue) = Me.FunctionArguments(C_HighRange)
        End If

        ' The state is set before the request so the completion callbacks treat the result as this
        ' form's read.
        m_State = eStates.ReadMeasurement
        ReadFromDevice(lCommunicationArgs)
    End Sub


#End Region

#Region "Dialog Events"
    Private Sub cbxCyclicUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxCyclicUpdate.CheckedChanged
        ' Checking the box opens an online connection and starts the read chain. Unchecking only
        ' refreshes; the pending read's success callback then closes the connection.
        If cbxCyclicUpdate.Checked Then
            OpenConnection(TValidateType.PCVT_ONLINE)
            ReadMeasurement()
        End If
        UpdateGUI()
    End Sub

#End Region

#Region "Comm callbacks"
    Private Sub OperationWithDevice_Success() Handles MyBase.CommTransactionsFinished
        If m_State = eStates.NoAction Then
            Exit Sub
        End If
        ' While the box is checked, each completed read requests the next one at once, which is
        ' what makes the update cyclic.
        If cbxCyclicUpdate.Checked Then
            ReadMeasurement()
        Else
            CloseConnection()
            m_State = eStates.NoAction
        End If
        UpdateGUI()
    End Sub


    ''' <summary>
    ''' Any failed transfer stops the cycle: it resets the state, closes the connection and unchecks
    ''' the box, which fires CheckedChanged and refreshes the display.
    ''' </summary>
    Private Sub OperationWithDevice_Error(ByVal a_args As IKS.DTM.PrivateFunctions.ICommunicationItemEventArgs) Handles MyBase.CommTransactionsFinishedWithError
        If m_State = eStates.NoAction Then
            Exit Sub
        End If
        m_State = eStates.NoAction
        CloseConnection()
        cbxCyclicUpdate.Checked = False
    End Sub

#End Region

#Region "UpdateDataToExternalControlFinished"
    ''' <summary>
    ''' After external data updates, the value argument may no longer have a communication item;
    ''' cyclic reading is then disabled and switched off.
    ''' </summary>
    Private Sub DataToExternalControlUpdated() Handles MyBase.UpdateDataToExternalControlFinished
        cbxCyclicUpdate.Enabled = (FunctionArguments(C_OutValue).CommunicationItem <> "")
        If cbxCyclicUpdate.Enabled = False Then
            cbxCyclicUpdate.Checked = False
        End If
    End Sub
#End Region
End Class

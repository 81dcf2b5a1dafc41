Imports C1.Win.C1FlexGrid
Imports Frame
Imports IKS.DTM.PrivateFunctions
Imports JALDETO.GUI
Imports JALDETO.GUI.Controls

''' <summary>
''' Jobs 10 to 13: the four panels as the frame creates them, against the simulated device.
''' </summary>
Public Class CPanelTests

    ''' <summary>
    ''' The environment wraps this same device, so the tests can set and read items directly, beside
    ''' the panel.
    ''' </summary>
    Private ReadOnly m_Device As New CSimulatedDevice()
    Private ReadOnly m_Environment As New CAppEnvironment("en", m_Device)

    ''' <summary>
    ''' Reads one item straight from the simulated device and returns what ReadItem leaves in the
    ''' ByRef value.
    ''' </summary>
    Private Function DeviceValue(ByVal a_Item As String) As String
        Dim l_Value As String = Nothing
        m_Device.ReadItem(a_Item, l_Value)
        Return l_Value
    End Function

    ''' <summary>
    ''' Rows run from 1 to Count - 1, so row 0 is left out; for a grid of four entries Rows.Count is
    ''' 5 and four cells come back.
    ''' </summary>
    Private Shared Function Column(ByVal a_Grid As C1FlexGrid, ByVal a_Col As Integer) As Object()
        Return Enumerable.Range(1, a_Grid.Rows.Count - 1).Select(Function(a_Row) a_Grid(a_Row, a_Col)).ToArray()
    End Function

    <Fact>
    Public Sub DiagnosisHistoryListsSetBitsFirstAndResetAllClearsThem()
        ' The last argument is the access level: 1 here, while the level-0 tests check what is
        ' refused.
        Dim l_Panel As CJaldetoAuxPrivateGUIComm = CFrameWindow.CreatePanel("CDiagnosisHistory", m_Environment, 1)
        Dim l_Std As C1FlexGrid = FindControl(Of C1FlexGrid)(l_Panel, "FG_Std")
        ' Device transactions finish later on the message loop through the base class's timer, so
        ' the test pumps until the first row's flag arrives before checking anything.
        Assert.True(PumpUntil(Function() CBool(l_Std(1, 1))))
        ' Texts are checked only after SetLanguage, where the panel sets its texts.
        l_Panel.SetLanguage("en")
        Assert.Equal(New Object() {"Memory error", "Cold start", "Hardware failure", "Maintenance required"}, Column(l_Std, 0))
        ' The set flags, Memory error and Cold start, come first, then the two clear ones.
        Assert.Equal(New Object() {True, True, False, False}, Column(l_Std, 1))
        ' A password is put into the device so that the reset can be seen to clear it too.
        m_Device.WriteItem("ServicePassword", "1234")
        FindControl(Of CJaldetoButton)(l_Panel, "btnResetAllFlags").PerformClick()
        Assert.True(PumpUntil(Function() Not Column(l_Std, 1).Contains(True)))
        ' After the reset the password is 0000, and the histories are 8 and 12 hex digits of
        ' zeros, that is 32 and 48 cleared bits.
        Assert.Equal({"0000", "00000000", "000000000000"}, {DeviceValue("ServicePassword"), DeviceValue("DiagStdHistory"), DeviceValue("DiagExtHistory")})
        Assert.DoesNotContain(True, Column(FindControl(Of C1FlexGrid)(l_Panel, "FG_Ext"), 1))
        l_Panel.Close()
    End Sub

    <Fact>
    Public Sub DiagnosisHistoryOffersResetAllFromAccessLevel1()
        Dim l_Panel As CJaldetoAuxPrivateGUIComm = CFrameWindow.CreatePanel("CDiagnosisHistory", m_Environment, 0)
        Dim l_Update As CJaldetoButton = FindControl(Of CJaldetoButton)(l_Panel, "btnUpdate")
        ' Waiting for btnUpdate to be enabled lets the panel finish its start before the reset
        ' button is checked at level 0.
        Assert.True(PumpUntil(Function() l_Update.Enabled))
        Assert.False(FindControl(Of CJaldetoButton)(l_Panel, "btnResetAllFlags").Enabled)
        l_Panel.Close()
    End Sub

    <Fact>
    Public Sub DiagnosisHistoryRefusesADeviceBelowVersion3()
        ' Version 0201 is below 3, so the panel refuses at creation with a box instead of loading.
        m_Device.WriteItem("Version", "0201")
        Dim l_Box As String = CatchMessageBox(Sub() CFrameWindow.CreatePanel("CDiagnosisHistory", m_Environment, 1))
        Assert.StartsWith("Flow converter DTM" & vbLf, l_Box)
        Assert.Contains("This function needs device firmware version 3 or later.", l_Box)
    End Sub

    <Fact>
    Public Sub DeviceMessagesListExactlyTheSetBitsAndFollowTheDeviceCyclically()
        Dim l_Panel As CJaldetoAuxPrivateGUIComm = CFrameWindow.CreatePanel("CDisplayMessages", m_Environment, 1)
        Dim l_Table As C1FlexGrid = FindControl(Of C1FlexGrid)(l_Panel, "FG_Table")
        ' Empty cells are dropped so that only listed messages count.
        Dim l_Messages As Func(Of Object()) = Function() Column(l_Table, 0).Where(Function(a_Text) a_Text IsNot Nothing).ToArray()
        Assert.True(PumpUntil(Function() l_Messages().Length > 0))
        l_Panel.SetLanguage("en")
        Assert.Equal(New Object() {"Sensor error", "Flow over range", "Simulation active"}, l_Messages())
        ' With cyclic update on, a new value written to PrmDispInfo must reach the table without
        ' anything being pressed.
        FindControl(Of CheckBox)(l_Panel, "cbxCyclicUpdate").Checked = True
        m_Device.WriteItem("PrmDispInfo", "2")
        Assert.True(PumpUntil(Function() l_Messages().Contains("Backup running")))
        l_Panel.Close()
    End Sub

    <Fact>
    Public Sub WriteFilterStoresTheMaskOfTheFilterColumn()
        Dim l_Panel As CJaldetoAuxPrivateGUIComm = CFrameWindow.CreatePanel("COriginalDiagnosis", m_Environment, 1)
        Dim l_Std As C1FlexGrid = FindControl(Of C1FlexGrid)(l_Panel, "FG_Std")
        ' Column 2 is the filter; the test waits until it is loaded for the first row.
        Assert.True(PumpUntil(Function() CBool(l_Std(1, 2))))
        l_Panel.SetLanguage("en")
        Assert.Equal({"Memory error", True}, {l_Std(1, 0), l_Std(1, 1)})
        ' Clearing the first entry's filter and writing turns the all-ones mask into FFFFFFFD,
        ' which is FFFFFFFF less 2, so bit 1 is cleared; the extended mask is untouched and stays
        ' twelve F.
        l_Std(1, 2) = False
        FindControl(Of CJaldetoButton)(l_Panel, "btnWriteMasks").PerformClick()
        Assert.True(PumpUntil(Function() DeviceValue("DiagStdMask") = "FFFFFFFD"))
        Assert.Equal("FFFFFFFFFFFF", DeviceValue("DiagExtMask"))
        l_Panel.Close()
    End Sub

    <Fact>
    Public Sub EditingAFilterBelowAccessLevel1AsksForThePasswordAndKeepsTheFilter()
        Dim l_Panel As CJaldetoAuxPrivateGUIComm = CFrameWindow.CreatePanel("COriginalDiagnosis", m_Environment, 0)
        Dim l_Std As C1FlexGrid = FindControl(Of C1FlexGrid)(l_Panel, "FG_Std")
        Assert.True(PumpUntil(Function() CBool(l_Std(1, 2))))
        ' DataGridView's Item takes column then row, so (2, 0) is the filter cell that the grid
        ' indexer calls (1, 2).
        Dim l_Cell As DataGridViewCheckBoxCell = DirectCast(DirectCast(l_Std, DataGridView).Item(2, 0), DataGridViewCheckBoxCell)
        Dim l_Box As String = CatchMessageBox(
            Sub()
                ' These steps mimic a click on the check box: the editing value is set and marked
                ' changed, then EndEdit commits it.
                l_Std.CurrentCell = l_Cell
                l_Std.BeginEdit(False)
                l_Cell.EditingCellFormattedValue = False
                l_Cell.EditingCellValueChanged = True
                l_Std.EndEdit()
            End Sub)
        Assert.Contains("Enter the service password to change the filter.", l_Box)
        ' Below level 1 the box asks for the password, and the stored filter stays True.
        Assert.True(CBool(l_Std(1, 2)))
        ' The box is drawn from its editing value while that is marked changed, else from its value.
        Assert.True(CBool(If(l_Cell.EditingCellValueChanged, l_Cell.EditingCellFormattedValue, l_Cell.Value)))
        l_Panel.Close()
    End Sub

    <Fact>
    Public Sub MeasurementShowsValueUnitQualityAndLimitTexts()
        ' HighRange is set before the panel is made, so its first read shows 40.5.
        m_Device.WriteItem("HighRange", "40.5")
        Dim l_Panel As CJaldetoAuxPrivateGUIComm = CFrameWindow.CreatePanel("CProfibusMeasurement", m_Environment, 1)
        Dim l_Value As CParameterControl = FindControl(Of CParameterControl)(l_Panel, "pcOutVal")
        Assert.True(PumpUntil(Function() l_Value.Proc = "12.5"))
        Assert.Equal("m3/h", l_Value.Unit)
        Assert.Equal("Good", FindControl(Of CParameterControl)(l_Panel, "cpOutQuality").Proc)
        Assert.Equal("Not limited", FindControl(Of CParameterControl)(l_Panel, "cpOutLimit").Proc)
        Assert.Equal("40.5", FindControl(Of CParameterControl)(l_Panel, "cpHighRange").Proc)
        Assert.Equal(12.5, FindControl(Of CJaldetoValueBar)(l_Panel, "ValueBar").Value)
        l_Panel.Close()
    End Sub

    <Fact>
    Public Sub AFailingDeviceReadStopsTheCyclicUpdate()
        Dim l_Panel As CJaldetoAuxPrivateGUIComm = CFrameWindow.CreatePanel("CProfibusMeasurement", m_Environment, 1)
        Dim l_Cyclic As CheckBox = FindControl(Of CheckBox)(l_Panel, "cbxCyclicUpdate")
        l_Cyclic.Checked = True
        ' The new value appearing shows that the cyclic update is running before the failure is
        ' caused.
        m_Device.WriteItem("OutValue", "20")
        Assert.True(PumpUntil(Function() FindControl(Of CParameterControl)(l_Panel, "pcOutVal").Proc = "20"))
        ' FunctionArguments hands out the panel's own array, so replacing element 3 makes the next
        ' read use an item the device is not expected to have. A refused read ends the transaction
        ' with an error, and the panel must then clear the check box.
        l_Panel.FunctionArguments(3) = New CFunctionArgument("0", "NoSuchItem")
        Assert.True(PumpUntil(Function() Not l_Cyclic.Checked))
        l_Panel.Close()
    End Sub

End Class

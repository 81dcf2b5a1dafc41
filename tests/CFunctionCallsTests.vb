Imports System.Globalization
Imports IKS.DTM.PrivateFunctions
Imports PrFunc_pa45e302.GeneralUse
Imports PrFunc_pa45e302.IFC300

''' <summary>
''' Jobs 5 to 9: the functions the framework calls by name while a user edits parameters, and the hex
''' and value-list rules of CUtils.
''' </summary>
Public Class CFunctionCallsTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own simulated device and
    ''' environment.
    ''' </summary>
    Private ReadOnly m_Environment As New CAppEnvironment("en", New CSimulatedDevice())

    ''' <summary>
    ''' Wraps each text in a CFunctionArgument with an empty device item and an empty default value,
    ''' in the order given.
    ''' </summary>
    Private Shared Function Arguments(ParamArray a_Values() As String) As IFunctionArgument()
        Return a_Values.Select(Function(a_Value) New CFunctionArgument(a_Value)).ToArray()
    End Function

    <Fact>
    Public Sub IsCorrectDeviceTypeWantsTheVariantOfTheModule()
        ' The variant name is padded to 16 characters; with "7" MBP is accepted, with "6" RS-485
        ' is accepted, and a name with no number is accepted too.
        Assert.True(CFunctionCalls.IsCorrectDeviceType(Arguments("IFC300 (MBP)    ", "7"), m_Environment))
        Assert.True(CFunctionCalls.IsCorrectDeviceType(Arguments("IFC300 (RS-485) ", "6"), m_Environment))
        Assert.True(CFunctionCalls.IsCorrectDeviceType(Arguments("IFC300 (MBP)    "), m_Environment))
        Dim l_Result As Boolean = True
        ' RS-485 with "2" is refused: the call returns False, and the captured box text starts
        ' with the caption line.
        Dim l_Box As String = CatchMessageBox(Sub() l_Result = CFunctionCalls.IsCorrectDeviceType(Arguments("IFC300 (RS-485) ", "2"), m_Environment))
        Assert.False(l_Result)
        Assert.StartsWith("Invalid device type" & vbLf, l_Box)
        Assert.Contains("The variant name does not fit the chosen module.", l_Box)
    End Sub

    <Fact>
    Public Sub ChangeNominalSizeUnitConvertsInPlace()
        ' With third argument "1", 2 becomes 50.8, which is 2 × 25.4; with "0" the same 2 becomes
        ' 50; with item "1019", 50.8 goes back to 2. The value is changed in the array handed in.
        Dim l_Args() As IFunctionArgument = Arguments("2", "1013", "1")
        Assert.True(CFunctionCalls.ChangeNominalSizeUnit(l_Args, m_Environment))
        Assert.Equal(50.8, l_Args(0).DoubleValue, 6)
        l_Args = Arguments("2", "1013", "0")
        CFunctionCalls.ChangeNominalSizeUnit(l_Args, m_Environment)
        Assert.Equal(50.0, l_Args(0).DoubleValue, 6)
        l_Args = Arguments("50.8", "1019", "1")
        CFunctionCalls.ChangeNominalSizeUnit(l_Args, m_Environment)
        Assert.Equal(2.0, l_Args(0).DoubleValue, 6)
    End Sub

    <Fact>
    Public Sub GetLFCHysteresisRangeUsesADotInAnyCulture()
        ' The culture is switched to one with a decimal comma, so any culture-bound formatting
        ' would show in the result; Finally restores it for later tests on the thread.
        Dim l_Culture As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Try
            ' One argument 2.5 gives 0 up to its half, 1.25; 0.3 and 0.2 give 0 up to their
            ' difference, 0.1; equal values give "0.0" with no range.
            Assert.Equal("0..1.25", CFunctionCalls.GetLFCHysteresis_Range(Arguments("2.5"), m_Environment))
            Assert.Equal("0..0.1", CFunctionCalls.GetLFCHysteresis_Range(Arguments("0.3", "0.2"), m_Environment))
            Assert.Equal("0.0", CFunctionCalls.GetLFCHysteresis_Range(Arguments("4", "4"), m_Environment))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = l_Culture
        End Try
    End Sub

    <Fact>
    Public Sub GetDefaultCyclicSlotDependsOnSingleOrMultiSlotModules()
        ' Value and DefaultValue are both 128 here and both 0 below. The expected results are: 3
        ' gives 1 and 5 gives 0 in the first case, and 8 gives 1 and 2 gives 8 in the second.
        Dim l_Single As New CFunctionArgument("128", "", "128")
        Assert.Equal("1", CFunctionCalls.GetDefault_CyclicSlot({l_Single, New CFunctionArgument("3")}, m_Environment))
        Assert.Equal("0", CFunctionCalls.GetDefault_CyclicSlot({l_Single, New CFunctionArgument("5")}, m_Environment))
        Dim l_Multi As New CFunctionArgument("0", "", "0")
        Assert.Equal("1", CFunctionCalls.GetDefault_CyclicSlot({l_Multi, New CFunctionArgument("8")}, m_Environment))
        Assert.Equal("8", CFunctionCalls.GetDefault_CyclicSlot({l_Multi, New CFunctionArgument("2")}, m_Environment))
    End Sub

    <Fact>
    Public Sub PreEditCyclicSlotRefusesAFourthSlot()
        ' The last five arguments are the same in each call. "128" with 1 and "0" with 4 are
        ' allowed, and "128" with 4 is refused with a limit box.
        Assert.True(CFunctionCalls.PreEdit_CyclicSlot(Arguments("128", "1", "1", "2", "3", "0", "0"), m_Environment))
        Assert.True(CFunctionCalls.PreEdit_CyclicSlot(Arguments("0", "4", "1", "2", "3", "0", "0"), m_Environment))
        Dim l_Result As Boolean = True
        Dim l_Box As String = CatchMessageBox(Sub() l_Result = CFunctionCalls.PreEdit_CyclicSlot(Arguments("128", "4", "1", "2", "3", "0", "0"), m_Environment))
        Assert.False(l_Result)
        Assert.StartsWith("Limit exceeded" & vbLf, l_Box)
        Assert.Contains("At most 3 cyclic slots can be occupied.", l_Box)
    End Sub

    <Fact>
    Public Sub HexAndValueListRules()
        ' All 32 bits are set and bit 3 is cleared: FFFFFFFF less 8 is FFFFFFF7, written back as
        ' eight hex digits.
        Assert.Equal("FFFFFFF7", CUtils.GetHexFromLong(CUtils.GetLongFromHex("FFFFFFFF", False) And Not (1L << 3), 8, False))
        ' Offset 0 takes the first two hex digits, 03.
        Assert.Equal(3, CUtils.HexToByte("0301", 0))
        ' An unknown table gives an empty list, whose array has length 0.
        Assert.Equal(0, CUtils.ValueListToArray(CUtils.GetValueList("NoSuchTable", "Value", "Name", m_Environment)).Length)
        ' The rows are the TableDiagStandard rows of DataModel.txt. Index 2 is the third row;
        ' column 0 holds its Value and column 1 its Name key.
        Dim l_Array(,) As String = CUtils.ValueListToArray(CUtils.GetValueList("TableDiagStandard", "Value", "Name", m_Environment))
        Assert.Equal({"3", "$Diag_ColdStart"}, {l_Array(2, 0), l_Array(2, 1)})
    End Sub

End Class

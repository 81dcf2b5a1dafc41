' The frame stand-in: the FDT frame application's part, and no more. It creates the DTM and its GUI
' control, hands the DTM a runtime context, shows the GUI control, offers About and opens the four
' private functions inside the GUI control against the simulated device. /register and /unregister
' do what COM registration does.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports IKS.DTM.PrivateFunctions
Imports IKS.DTM.FDT.Runtime
Imports JALDETO.GUI

Public Module MFrameMain

    ''' <summary>
    ''' "/register", "/unregister", "/call NAME VALUE...", or "/accesslevel=N" (1 unless given) for the window.
    ''' </summary>
    Public Sub Main(ByVal a_args() As String)
        If a_args.Length > 1 AndAlso a_args(0) = "/call" Then
            CallFunction(a_args(1), a_args.Skip(2).ToArray())
            Return
        End If
        If a_args.Contains("/register") OrElse a_args.Contains("/unregister") Then
            RunRegistration(a_args.Contains("/register"))
            Console.WriteLine("FDT catalog " & CRTRegisterServices.CatalogPath & ":")
            If File.Exists(CRTRegisterServices.CatalogPath) Then Console.Write(File.ReadAllText(CRTRegisterServices.CatalogPath))
            Return
        End If
        Dim l_AccessLevel As Integer = a_args.Where(Function(a_Arg) a_Arg.StartsWith("/accesslevel=")) _
                                             .Select(Function(a_Arg) CInt(a_Arg.Substring(13))).DefaultIfEmpty(1).First()
        Application.Run(New CFrameWindow(New CAppEnvironment("en", New CSimulatedDevice()), l_AccessLevel))
    End Sub

    ''' <summary>
    ''' Calls the shared function a_Name of CFunctionCalls by its name, as the framework does while a user
    ''' edits parameters: a function argument of each value, which is also its default value, and an
    ''' environment like the window's. Prints what it returns, then each argument after the call.
    ''' </summary>
    Public Sub CallFunction(ByVal a_Name As String, ByVal a_Values() As String)
        Dim l_Args() As IFunctionArgument = a_Values.Select(Function(a_Value) New CFunctionArgument(a_Value, "", a_Value)).ToArray()
        Dim l_Environment As New CAppEnvironment("en", New CSimulatedDevice())
        Console.WriteLine("Returns: " & CStr(CallByName(New PrFunc_pa45e302.IFC300.CFunctionCalls(), a_Name, CallType.Method, l_Args, l_Environment)))
        For l_Index As Integer = 0 To l_Args.Length - 1
            Console.WriteLine("Argument " & l_Index & ": " & l_Args(l_Index).Value)
        Next
    End Sub

    ''' <summary>
    ''' Calls the ComRegisterFunction (or ComUnregisterFunction) methods of the DTM assembly's types.
    ''' </summary>
    Public Sub RunRegistration(ByVal a_Register As Boolean)
        Dim l_Attribute As Type = If(a_Register, GetType(ComRegisterFunctionAttribute), GetType(ComUnregisterFunctionAttribute))
        For Each l_Type As Type In GetType(pa45e302_1_00.CDtmMain).Assembly.GetTypes()
            For Each l_Method As MethodInfo In l_Type.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static)
                If l_Method.IsDefined(l_Attribute, False) Then l_Method.Invoke(Nothing, New Object() {l_Type})
            Next
        Next
    End Sub

End Module

''' <summary>
''' The frame's window: the DTM's GUI control, About, and the list of private functions.
''' </summary>
Public Class CFrameWindow
    Inherits Form

    Public Shared ReadOnly PrivateFunctions() As String = {"CDiagnosisHistory", "CDisplayMessages", "COriginalDiagnosis", "CProfibusMeasurement"}

    Private ReadOnly m_Environment As IAppEnvironment
    Private ReadOnly m_AccessLevel As Integer
    Private ReadOnly m_Dtm As pa45e302_1_00.CDtmMain = CType(CreateObject("pa45e302_1_00.CDtmMain"), pa45e302_1_00.CDtmMain)
    Private ReadOnly m_GUIControl As pa45e302_1_00.CDtmGUIControl = CType(CreateObject("pa45e302_1_00.CDtmGUIControl"), pa45e302_1_00.CDtmGUIControl)
    Private m_Panel As CJaldetoAuxPrivateGUIComm

    Public Sub New(ByVal a_Environment As IAppEnvironment, ByVal a_AccessLevel As Integer)
        m_Environment = a_Environment
        m_AccessLevel = a_AccessLevel
        m_Dtm.RTContext = a_Environment
        Me.Text = "DTM frame - " & m_GUIControl.AssemblyName
        Dim l_Functions As New ListBox With {.Dock = DockStyle.Fill}
        l_Functions.Items.AddRange(PrivateFunctions)
        Dim l_About As New Button With {.Dock = DockStyle.Bottom, .Text = "About"}
        Dim l_Side As New Panel With {.Dock = DockStyle.Left, .Width = 180}
        l_Side.Controls.AddRange(New Control() {l_Functions, l_About})
        m_GUIControl.Location = New Point(l_Side.Width, 0)
        Me.Controls.AddRange(New Control() {m_GUIControl, l_Side})
        Me.ClientSize = New Size(l_Side.Width + m_GUIControl.Width, m_GUIControl.Height)
        AddHandler l_About.Click, Sub() m_Dtm.AboutDialog()
        AddHandler l_Functions.SelectedIndexChanged, Sub() Me.ShowPanel(CStr(l_Functions.SelectedItem))
    End Sub

    Public ReadOnly Property GUIControl() As pa45e302_1_00.CDtmGUIControl
        Get
            Return m_GUIControl
        End Get
    End Property

    ''' <summary>
    ''' Closes the panel shown and shows the private function a_Name inside the GUI control.
    ''' </summary>
    Public Sub ShowPanel(ByVal a_Name As String)
        If m_Panel IsNot Nothing Then m_Panel.Close()
        m_Panel = CreatePanel(a_Name, m_Environment, m_AccessLevel)
        m_Panel.Dock = DockStyle.Fill
        m_GUIControl.Controls.Add(m_Panel)
    End Sub

    ''' <summary>
    ''' Creates a panel as the DTM framework does: by its type name, with the argument list its
    ''' constants define and the environment.
    ''' </summary>
    Public Shared Function CreatePanel(ByVal a_Name As String, ByVal a_Environment As IAppEnvironment, ByVal a_AccessLevel As Integer) As CJaldetoAuxPrivateGUIComm
        Dim l_Type As Type = GetType(PrFunc_pa45e302.IFC300.CFunctionCalls).Assembly.GetType("PrFunc_pa45e302." & a_Name)
        Return CType(Activator.CreateInstance(l_Type, New Object() {ArgumentsOf(a_Name, a_AccessLevel), a_Environment}), CJaldetoAuxPrivateGUIComm)
    End Function

    ''' <summary>
    ''' The frame's parameters, in the order of each panel's argument constants: offline value and
    ''' the device item it is read from.
    ''' </summary>
    Private Shared Function ArgumentsOf(ByVal a_Name As String, ByVal a_AccessLevel As Integer) As IFunctionArgument()
        Dim l_Version As New CFunctionArgument("00", "Version")
        Dim l_Password As New CFunctionArgument("0000", "ServicePassword")
        Dim l_AccessLevel As New CFunctionArgument(CStr(a_AccessLevel))
        Select Case a_Name
            Case "CDiagnosisHistory"
                Return New IFunctionArgument() {l_Version, l_Password, l_AccessLevel, _
                    New CFunctionArgument("TableDiagStandard"), New CFunctionArgument("00000000", "DiagStdHistory"), _
                    New CFunctionArgument("TableDiagExtension"), New CFunctionArgument("000000000000", "DiagExtHistory")}
            Case "CDisplayMessages"
                Return New IFunctionArgument() {l_Version, _
                    New CFunctionArgument("TableErrorMessages"), New CFunctionArgument("0", "PrmDispErrors"), _
                    New CFunctionArgument("TableApplicationMessages"), New CFunctionArgument("0", "PrmDispApplication"), _
                    New CFunctionArgument("TableUncertainMessages"), New CFunctionArgument("0", "PrmDispUncertain"), _
                    New CFunctionArgument("TableFuncChecksMessages"), New CFunctionArgument("0", "PrmDispChecks"), _
                    New CFunctionArgument("TableInformationMessages"), New CFunctionArgument("0", "PrmDispInfo")}
            Case "COriginalDiagnosis"
                Return New IFunctionArgument() {l_Version, l_Password, l_AccessLevel, _
                    New CFunctionArgument("TableDiagStandard"), New CFunctionArgument("TableDiagExtension"), _
                    New CFunctionArgument("00000000", "DiagStdOrg"), New CFunctionArgument("000000000000", "DiagExtOrg"), _
                    New CFunctionArgument("00000000", "DiagStdMask"), New CFunctionArgument("000000000000", "DiagExtMask")}
            Case Else
                Return New IFunctionArgument() {New CFunctionArgument("CTL_CODES_PROFILE3_UNITS"), _
                    New CFunctionArgument("CTL_CODES_QUALITY"), New CFunctionArgument("CTL_CODES_STATUS"), _
                    New CFunctionArgument("0", "OutValue"), New CFunctionArgument("0", "OutQuality"), _
                    New CFunctionArgument("0", "OutLimit"), New CFunctionArgument("1349", "OutUnit"), _
                    New CFunctionArgument("0", "LowRange"), New CFunctionArgument("0", "HighRange")}
        End Select
    End Function

End Class

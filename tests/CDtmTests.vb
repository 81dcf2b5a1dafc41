Imports System.IO
Imports Frame
Imports IKS.DTM.FDT.Runtime
Imports IKS.DTM.PrivateFunctions
Imports pa45e302_1_00

''' <summary>
''' Jobs 1 to 4: the DTM as the frame creates, registers and shows it.
''' </summary>
Public Class CDtmTests

    <Fact>
    Public Sub StartGivesTheBaseTheFolderOfTheDtmAssembly()
        ' The DTM is made by its name through CreateObject rather than with New.
        Dim l_Dtm As CDtmMain = CType(CreateObject("pa45e302_1_00.CDtmMain"), CDtmMain)
        ' CodeBase is a file URI, so LocalPath turns it into a path before the folder is taken;
        ' InstallationPath must equal that folder.
        Assert.Equal(Path.GetDirectoryName(New Uri(GetType(CDtmMain).Assembly.CodeBase).LocalPath), l_Dtm.InstallationPath)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionOnlyWithARuntimeContext()
        Dim l_Dtm As New CDtmMain()
        Dim l_Box As String = CatchMessageBox(Sub() l_Dtm.AboutDialog())
        Assert.StartsWith("About this DTM" & vbLf, l_Box)
        ' Without RTContext the version line is empty; a vbLf is added to the box text so the
        ' match still holds when that line ends the text.
        Assert.Contains("Developer DTM Version: " & vbLf, l_Box & vbLf)
        l_Dtm.RTContext = New CAppEnvironment("en", New CSimulatedDevice())
        Assert.Contains("Developer DTM Version: 1.0.0.0", CatchMessageBox(Sub() l_Dtm.AboutDialog()))
    End Sub

    <Fact>
    Public Sub RegistrationAddsAndRemovesTheGuiControlInTheCatalog()
        ' A catalog line has three tab-separated fields: the GUI control's class, its GUID and the
        ' protocol name as it stands.
        Dim l_Entry As String = "pa45e302_1_00.CDtmGUIControl" & vbTab & "{713f3e06-a381-42c4-b1b5-823bcedf7613}" & vbTab & "CPId_Profibus_32Bit"
        MFrameMain.RunRegistration(True)
        Assert.Contains(l_Entry, File.ReadAllLines(CRTRegisterServices.CatalogPath))
        ' Unregistering must remove the very line that registering added.
        MFrameMain.RunRegistration(False)
        Assert.DoesNotContain(l_Entry, File.ReadAllLines(CRTRegisterServices.CatalogPath))
    End Sub

    <Fact>
    Public Sub TheFrameShowsTheGuiControlAndNamesItsAssembly()
        Using l_Window As New CFrameWindow(New CAppEnvironment("en", New CSimulatedDevice()), 1)
            Assert.Same(l_Window, l_Window.GUIControl.Parent)
            ' The GUI control is expected at 776 by 640 inside the window.
            Assert.Equal(New Drawing.Size(776, 640), l_Window.GUIControl.Size)
            Assert.Contains(l_Window.GUIControl.AssemblyName, l_Window.Text)
            Assert.StartsWith("pa45e302100, Version=1.0.0.0", l_Window.GUIControl.AssemblyName)
        End Using
    End Sub

End Class

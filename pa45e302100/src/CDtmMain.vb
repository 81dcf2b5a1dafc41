' Defines the COM-visible main class on a Profibus prototype base. The constructor passes the base
' the folder this assembly was loaded from. The About dialog shows the assembly's four-part
' version, but only when a runtime context exists.
Option Explicit On 
Option Strict On

Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Windows.Forms
Imports IKS.DTM.FDT.Runtime

<ComClass(CDtmMain.ClassId, CDtmMain.InterfaceId, CDtmMain.EventsId)> _
<ComVisible(True)> _
<ProgId("pa45e302_1_00" & "." & "CDtmMain")> _
Public Class CDtmMain
    Inherits DtmMainLib.DtmMain.CDtmMainPrototypeProfibus

    Public Const ClassId As String = "E401640D-B757-4e31-8823-91E75336D59F"
    Public Const InterfaceId As String = "5526ED81-8578-4b99-AEF3-2BBEE2B89255"
    Public Const EventsId As String = "2F64FD36-1544-4f21-9301-AB1F116015EA"
    Public Const ProgIdId As String = "pa45e302_1_00" & "." & "CDtmMain"

    Public Sub New()
        ' Initialize the DTM base class
        MyBase.New(CDtmMain.GetInstallationPath, False)


    End Sub

    Public Shared Function GetInstallationPath() As String
        Dim execAssUri As System.Uri = New System.Uri(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Assembly.CodeBase)
        Return System.IO.Path.GetDirectoryName(execAssUri.LocalPath)
    End Function


    Public Overrides Sub AboutDialog()
        Dim Txt As String = "Developer DTM Version: "
        ' Without RTContext, the message shows only the label text with no version.
        If Not Me.RTContext Is Nothing Then
            Dim Version As Version = System.Reflection.Assembly.GetAssembly(Me.GetType()).GetName().Version
            If Not Version Is Nothing Then
                Txt &= String.Format("{0}.{1}.{2}.{3}", Version.Major, Version.Minor, Version.Build, Version.Revision)
            Else
                Txt &= "not yet accessible"
            End If
        End If

        ' The additional AssemblyInfos can now be retrieved from your assembly
        System.Windows.Forms.MessageBox.Show(Txt, "About this DTM")
    End Sub

End Class

' Exposes a COM-visible control class for COM clients, built on its base class. The GUID constants
' at the bottom feed the ComClass attribute. The shared registration hooks add this type to the
' runtime registration services under a 32-bit Profibus protocol id when the assembly is
' COM-registered, and remove it on unregistration.
Option Explicit On 
Option Strict On

Imports System.Runtime.InteropServices
Imports System.Reflection
Imports IKS.DTM.FDT.Runtime
Imports System.Windows.Forms
Imports DtmMainLib.GUI

<ComClass(CDtmGUIControl.ClassId, CDtmGUIControl.InterfaceId, CDtmGUIControl.EventsId)> _
<ComVisible(True)> _
<ProgId("pa45e302_1_00" & "." & "CDtmGUIControl")> _
Public Class CDtmGUIControl
    Inherits CKrohneActiveXInterface

    Public Sub New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property AssemblyName() As String
        Get
            ' Assembly.ToString gives the full display name: name, version, culture and public key
            ' token.
            Return System.Reflection.Assembly.GetExecutingAssembly.ToString()
        End Get
    End Property


    ''' <summary>
    ''' Runs when the assembly is COM-registered, with t set to this class.
    ''' </summary>
    <ComRegisterFunction()> Public Shared Sub RegisterFunction(ByVal t As Type)
        CRTRegisterServices.Register(t, CRTRegisterServices.RTCommProtocolId.CPId_Profibus_32Bit)
    End Sub

    <ComUnregisterFunction()> Public Shared Sub UnregisterFunction(ByVal t As Type)
        CRTRegisterServices.Unregister(t)
    End Sub

    ''' <summary>
    ''' Changing any of these GUIDs gives COM clients a different identity. ProgIdId repeats the
    ''' ProgId attribute's string, so keep the two in step.
    ''' </summary>
    Public Const ClassId As String = "713F3E06-A381-42c4-B1B5-823BCEDF7613"
    Public Const InterfaceId As String = "EE4D7F21-FEDA-4644-BA8B-CD57980F2B68"
    Public Const EventsId As String = "0A4B81BD-9FDF-48f0-884F-FAAC949581EF"
    Public Const ProgIdId As String = "pa45e302_1_00" & "." & "CDtmGUIControl"


End Class

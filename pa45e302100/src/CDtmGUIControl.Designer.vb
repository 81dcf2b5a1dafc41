Imports System.ComponentModel
Imports System.Windows.Forms

Partial Class CDtmGUIControl
    Inherits DtmMainLib.GUI.CKrohneActiveXInterface

    Private components As IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not Me.components Is Nothing Then
            Me.components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub


#Region "Codegenerierung mit Windows Form-Designer"

    ''' <summary>
    ''' Designerunterstützung - Fügen Sie hier nicht den Code mit dem Code-Editor ein.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Name = "CDtmGUIControl"
        Me.Size = New System.Drawing.Size(776, 640)
    End Sub

#End Region

End Class

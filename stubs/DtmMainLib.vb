' Stand-in for the DTM framework's base classes (DtmMainLib): the DTM object the frame creates and the
' base of its GUI control.

Namespace DtmMainLib.DtmMain

    ''' <summary>
    ''' Base of a Profibus DTM. The frame hands it its runtime context once it has created the DTM.
    ''' </summary>
    Public Class CDtmMainPrototypeProfibus

        Private ReadOnly m_InstallationPath As String
        Private ReadOnly m_Option As Boolean

        Public Sub New(ByVal a_InstallationPath As String, ByVal a_Option As Boolean)
            m_InstallationPath = a_InstallationPath
            m_Option = a_Option
        End Sub

        Public ReadOnly Property InstallationPath() As String
            Get
                Return m_InstallationPath
            End Get
        End Property

        ''' <summary>
        ''' The runtime context the frame hands the DTM; Nothing until then.
        ''' </summary>
        Public Property RTContext() As Object

        Public Overridable Sub AboutDialog()
            MessageBox.Show(Me.GetType().FullName, "About this DTM")
        End Sub

    End Class

End Namespace

Namespace DtmMainLib.GUI

    ''' <summary>
    ''' Base of a DTM's GUI control, which the frame shows in its own window.
    ''' </summary>
    Public Class CKrohneActiveXInterface
        Inherits UserControl
    End Class

End Namespace

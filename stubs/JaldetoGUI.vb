' Stand-in for the DTM framework's GUI base (JALDETO.GUI): the base of the private-function panels, its
' translator and the style guide colours.
Imports IKS.DTM.PrivateFunctions

Namespace JALDETO.GUI

    ''' <summary>
    ''' Base of a private-function panel: keeps the arguments and environment it is created with and moves
    ''' argument values from and to the device. A transaction finishes later, on the UI message loop, as
    ''' one with a real device does.
    ''' </summary>
    Public Class CJaldetoAuxPrivateGUIComm
        Inherits UserControl

        Public Event CommTransactionsFinished()
        Public Event CommTransactionsFinishedWithError(ByVal a_args As ICommunicationItemEventArgs)
        Public Event UpdateDataToExternalControlFinished()

        Private ReadOnly m_FunctionArguments() As IFunctionArgument
        Private ReadOnly m_AppEnvironment As IAppEnvironment
        Private ReadOnly m_Translator As CJaldetoPrivateGUITranslator
        Private m_PendingArguments() As IFunctionArgument
        Private m_PendingIsWrite As Boolean
        Private WithEvents m_TransactionTimer As New Timer With {.Interval = 1}

        Public Sub New()
        End Sub

        Public Sub New(ByVal a_args() As IFunctionArgument, ByVal a_env As IAppEnvironment)
            m_FunctionArguments = a_args
            m_AppEnvironment = a_env
            m_Translator = New CJaldetoPrivateGUITranslator(a_env)
        End Sub

        Public ReadOnly Property FunctionArguments() As IFunctionArgument()
            Get
                Return m_FunctionArguments
            End Get
        End Property

        Public ReadOnly Property AppEnvironment() As IAppEnvironment
            Get
                Return m_AppEnvironment
            End Get
        End Property

        Public ReadOnly Property Translator() As CJaldetoPrivateGUITranslator
            Get
                Return m_Translator
            End Get
        End Property

        Public ReadOnly Property ICommunication() As Global.IKS.DTM.PrivateFunctions.ICommunication
            Get
                Return m_AppEnvironment.Communication
            End Get
        End Property

        Public Overridable Function Close() As Boolean
            m_TransactionTimer.Stop()
            Return True
        End Function

        ''' <summary>
        ''' The translator already holds the environment's language; a panel sets its texts here.
        ''' </summary>
        Public Overridable Sub SetLanguage(ByVal a_lng As String)
        End Sub

        Public Sub ReadFromDevice(ByVal a_arg As IFunctionArgument)
            Me.ReadFromDevice(New IFunctionArgument() {a_arg})
        End Sub

        Public Sub ReadFromDevice(ByVal a_args() As IFunctionArgument)
            Me.StartTransaction(a_args, False)
        End Sub

        Public Sub WriteToDevice(ByVal a_arg As IFunctionArgument)
            Me.WriteToDevice(New IFunctionArgument() {a_arg})
        End Sub

        Public Sub WriteToDevice(ByVal a_args() As IFunctionArgument)
            Me.StartTransaction(a_args, True)
        End Sub

        Private Sub StartTransaction(ByVal a_args() As IFunctionArgument, ByVal a_IsWrite As Boolean)
            m_PendingArguments = a_args
            m_PendingIsWrite = a_IsWrite
            m_TransactionTimer.Start()
        End Sub

        ''' <summary>
        ''' Moves each argument's value; the first item the device refuses ends the transaction with an error.
        ''' </summary>
        Private Sub TransactionTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_TransactionTimer.Tick
            m_TransactionTimer.Stop()
            For Each l_Argument As IFunctionArgument In m_PendingArguments
                Dim l_Value As String = l_Argument.Value
                Dim l_Done As Boolean
                If m_PendingIsWrite Then
                    l_Done = Me.ICommunication.WriteItem(l_Argument.CommunicationItem, l_Value)
                Else
                    l_Done = Me.ICommunication.ReadItem(l_Argument.CommunicationItem, l_Value)
                End If
                If Not l_Done Then
                    RaiseEvent CommTransactionsFinishedWithError(New CCommunicationItemEventArgs())
                    Return
                End If
                l_Argument.Value = l_Value
            Next
            RaiseEvent CommTransactionsFinished()
        End Sub

        Private Class CCommunicationItemEventArgs
            Implements ICommunicationItemEventArgs
        End Class

    End Class

    ''' <summary>
    ''' Texts of the dictionaries a panel adds, in the environment's language. A dictionary is a file
    ''' "name.txt" beside the stand-in assembly: a header row "Key", language, ... and a row a key.
    ''' </summary>
    Public Class CJaldetoPrivateGUITranslator

        Private ReadOnly m_Environment As IAppEnvironment
        Private ReadOnly m_Entries As New Dictionary(Of String, String)

        Public Sub New(ByVal a_Environment As IAppEnvironment)
            m_Environment = a_Environment
        End Sub

        Public Sub AddDictionaryFile(ByVal a_Name As String)
            Dim l_Rows()() As String = CStubFiles.ReadTable(a_Name & ".txt")
            ' A language the dictionary lacks falls back to its first one.
            Dim l_Column As Integer = Math.Max(1, Array.IndexOf(l_Rows(0), m_Environment.Language))
            For Each l_Row() As String In l_Rows.Skip(1)
                m_Entries(l_Row(0)) = l_Row(l_Column)
            Next
        End Sub

        ''' <summary>
        ''' The text of a key; a key no dictionary holds comes back as it is.
        ''' </summary>
        Public Function GetEntry(ByVal a_Key As String) As String
            Dim l_Text As String = Nothing
            If m_Entries.TryGetValue(a_Key, l_Text) Then Return l_Text
            Return a_Key
        End Function

    End Class

    Public NotInheritable Class CStyleGuideColors
        Public Shared ReadOnly COLOR_BACK_APP_AREA As Color = Color.White
        Public Shared ReadOnly COLOR_BACKGROUND As Color = Color.FromArgb(203, 225, 241)
    End Class

End Namespace

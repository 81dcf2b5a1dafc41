Imports System.Reflection
Imports System.Text
Imports IKS.DTM.PrivateFunctions
Imports JALDETO.GUI

Namespace GeneralUse

    ''' <summary>
    ''' Helpers shared by the private-function panels and CFunctionCalls.
    ''' </summary>
    Public NotInheritable Class CUtils

#Region " Frame messages "

        ''' <summary>
        ''' Shows a message through the frame. A text or caption that starts with "$" is a key of the
        ''' PrFunc_pa45e302 dictionary and is shown in the environment's language.
        ''' </summary>
        Public Shared Function FrameMessage(ByVal a_env As IAppEnvironment, ByVal a_Text As String, ByVal a_Caption As String, _
                                            ByVal a_Buttons As MessageBoxButtons, ByVal a_Icon As MessageBoxIcon, _
                                            ByVal a_DefaultButton As MessageBoxDefaultButton) As DialogResult
            Dim l_Translator As New CJaldetoPrivateGUITranslator(a_env)
            l_Translator.AddDictionaryFile("PrFunc_pa45e302")
            Return a_env.ShowMessage(Translate(l_Translator, a_Text), Translate(l_Translator, a_Caption), a_Buttons, a_Icon, a_DefaultButton)
        End Function

        Private Shared Function Translate(ByVal a_Translator As CJaldetoPrivateGUITranslator, ByVal a_Text As String) As String
            If a_Text.StartsWith("$") Then Return a_Translator.GetEntry(a_Text.Substring(1))
            Return a_Text
        End Function

        ''' <summary>
        ''' Shows an exception through the frame, with the method it was caught in.
        ''' </summary>
        Public Shared Sub ShowException(ByVal a_Method As MethodBase, ByVal a_Exception As Exception, ByVal a_env As IAppEnvironment)
            FrameMessage(a_env, a_Method.DeclaringType.Name & "." & a_Method.Name & ": " & a_Exception.Message, _
                         a_Method.DeclaringType.Name, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Sub

#End Region

#Region " Values "

        ''' <summary>
        ''' The value at single precision, so that its text holds no digits the device does not keep.
        ''' </summary>
        Public Shared Function AdjustDoubleToSingle(ByVal a_Value As Double) As Single
            Return CSng(a_Value)
        End Function

        ''' <summary>
        ''' The a_ValueColumn and a_NameColumn of each row of a data model table, as "value,name;" entries.
        ''' </summary>
        Public Shared Function GetValueList(ByVal a_TableName As String, ByVal a_ValueColumn As String, ByVal a_NameColumn As String, _
                                            ByVal a_env As IAppEnvironment) As String
            Dim l_List As New StringBuilder()
            For Each l_Row As DataRow In a_env.GetDataModelTable(a_TableName).Rows
                l_List.Append(l_Row(a_ValueColumn)).Append(","c).Append(l_Row(a_NameColumn)).Append(";"c)
            Next
            Return l_List.ToString()
        End Function

        ''' <summary>
        ''' A value list as an (n, 2) array of value and name; an empty list gives Length 0.
        ''' </summary>
        Public Shared Function ValueListToArray(ByVal a_ValueList As String) As String(,)
            Dim l_Entries() As String = a_ValueList.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim l_Array(l_Entries.Length - 1, 1) As String
            For l_Entry As Integer = 0 To l_Entries.Length - 1
                Dim l_Pair() As String = l_Entries(l_Entry).Split(","c)
                l_Array(l_Entry, 0) = l_Pair(0)
                l_Array(l_Entry, 1) = l_Pair(1)
            Next
            Return l_Array
        End Function

#End Region

#Region " Hex "

        ''' <summary>
        ''' The number a hex string stands for; a_SwapBytes reads its bytes in reverse order.
        ''' </summary>
        Public Shared Function GetLongFromHex(ByVal a_Hex As String, ByVal a_SwapBytes As Boolean) As Long
            If a_SwapBytes Then a_Hex = SwapBytes(a_Hex)
            Return Convert.ToInt64(a_Hex, 16)
        End Function

        ''' <summary>
        ''' Upper-case hex of a_Length digits, zero-padded; a_SwapBytes writes its bytes in reverse order.
        ''' </summary>
        Public Shared Function GetHexFromLong(ByVal a_Value As Long, ByVal a_Length As Integer, ByVal a_SwapBytes As Boolean) As String
            Dim l_Hex As String = a_Value.ToString("X" & a_Length)
            If a_SwapBytes Then Return SwapBytes(l_Hex)
            Return l_Hex
        End Function

        Private Shared Function SwapBytes(ByVal a_Hex As String) As String
            Dim l_Swapped As New StringBuilder()
            For l_Pos As Integer = a_Hex.Length - 2 To 0 Step -2
                l_Swapped.Append(a_Hex, l_Pos, 2)
            Next
            Return l_Swapped.ToString()
        End Function

        ''' <summary>
        ''' The byte at byte index a_Index of a hex string: "0301" gives 3 at index 0.
        ''' </summary>
        Public Shared Function HexToByte(ByVal a_Hex As String, ByVal a_Index As Integer) As Byte
            Return Convert.ToByte(a_Hex.Substring(a_Index * 2, 2), 16)
        End Function

#End Region

    End Class

End Namespace

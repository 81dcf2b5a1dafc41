' Stand-in for the field device and the frame's connection to it: a simulated device that holds
' parameter values by communication item, loaded from Data/Device.txt.
Imports IKS.DTM.PrivateFunctions

''' <summary>
''' Answers a read with the held value and stores a write; an item it does not hold fails.
''' </summary>
Public Class CSimulatedDevice
    Implements ICommunication

    Private ReadOnly m_Values As New Dictionary(Of String, String)

    Public Sub New(Optional ByVal a_DataFile As String = "Device.txt")
        For Each l_Row() As String In CStubFiles.ReadTable(a_DataFile).Skip(1)
            m_Values(l_Row(0)) = l_Row(1)
        Next
    End Sub

    Public Function openConnection(ByVal a_type As TValidateType) As Boolean Implements ICommunication.openConnection
        Return True
    End Function

    Public Sub closeConnection() Implements ICommunication.closeConnection
    End Sub

    Public Function ReadItem(ByVal a_Item As String, ByRef a_Value As String) As Boolean Implements ICommunication.ReadItem
        Return m_Values.TryGetValue(a_Item, a_Value)
    End Function

    Public Function WriteItem(ByVal a_Item As String, ByVal a_Value As String) As Boolean Implements ICommunication.WriteItem
        If Not m_Values.ContainsKey(a_Item) Then Return False
        m_Values(a_Item) = a_Value
        Return True
    End Function

End Class

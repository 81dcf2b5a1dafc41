' Stand-in for the DTM framework's private-function interfaces (IKS.DTM.PrivateFunctions), with the
' function argument and application environment that the frame hands to the panels and to CFunctionCalls.
Imports System.Globalization

Namespace IKS.DTM.PrivateFunctions

    ''' <summary>
    ''' How a connection is opened; the simulated device accepts every kind.
    ''' </summary>
    Public Enum TValidateType
        vtTimeout
        Write
        Online_Service
        PCVT_ONLINE
    End Enum

    ''' <summary>
    ''' One parameter handed to a private function: its value as text and the device item it is read from.
    ''' </summary>
    Public Interface IFunctionArgument
        Property Value() As String
        ReadOnly Property IntValue() As Integer
        Property DoubleValue() As Double
        ReadOnly Property DefaultValue() As String
        ReadOnly Property CommunicationItem() As String
    End Interface

    ''' <summary>
    ''' The frame application as the private functions see it.
    ''' </summary>
    Public Interface IAppEnvironment
        ReadOnly Property Language() As String
        ReadOnly Property Communication() As ICommunication
        Function ShowMessage(ByVal a_Text As String, ByVal a_Caption As String, ByVal a_Buttons As MessageBoxButtons, _
                             ByVal a_Icon As MessageBoxIcon, ByVal a_DefaultButton As MessageBoxDefaultButton) As DialogResult
        Function GetDataModelTable(ByVal a_Name As String) As DataTable
    End Interface

    ''' <summary>
    ''' The frame's connection to the device.
    ''' </summary>
    Public Interface ICommunication
        Function openConnection(ByVal a_type As TValidateType) As Boolean
        Sub closeConnection()
        Function ReadItem(ByVal a_Item As String, ByRef a_Value As String) As Boolean
        Function WriteItem(ByVal a_Item As String, ByVal a_Value As String) As Boolean
    End Interface

    ''' <summary>
    ''' Handed on with a failed transaction.
    ''' </summary>
    Public Interface ICommunicationItemEventArgs
    End Interface

    ''' <summary>
    ''' A function argument over its Value string.
    ''' </summary>
    Public Class CFunctionArgument
        Implements IFunctionArgument

        Private m_Value As String
        Private ReadOnly m_CommunicationItem As String
        Private ReadOnly m_DefaultValue As String

        Public Sub New(ByVal a_Value As String, Optional ByVal a_CommunicationItem As String = "", Optional ByVal a_DefaultValue As String = "")
            m_Value = a_Value
            m_CommunicationItem = a_CommunicationItem
            m_DefaultValue = a_DefaultValue
        End Sub

        Public Property Value() As String Implements IFunctionArgument.Value
            Get
                Return m_Value
            End Get
            Set(ByVal a_Value As String)
                m_Value = a_Value
            End Set
        End Property

        Public ReadOnly Property IntValue() As Integer Implements IFunctionArgument.IntValue
            Get
                Return CInt(Me.DoubleValue)
            End Get
        End Property

        ''' <summary>
        ''' Read and written with a dot, whatever the current culture.
        ''' </summary>
        Public Property DoubleValue() As Double Implements IFunctionArgument.DoubleValue
            Get
                Return Val(m_Value)
            End Get
            Set(ByVal a_Value As Double)
                m_Value = a_Value.ToString(CultureInfo.InvariantCulture)
            End Set
        End Property

        Public ReadOnly Property DefaultValue() As String Implements IFunctionArgument.DefaultValue
            Get
                Return m_DefaultValue
            End Get
        End Property

        Public ReadOnly Property CommunicationItem() As String Implements IFunctionArgument.CommunicationItem
            Get
                Return m_CommunicationItem
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The frame's environment: its language, its connection to the device, its message box and the
    ''' data model tables of Data/DataModel.txt.
    ''' </summary>
    Public Class CAppEnvironment
        Implements IAppEnvironment

        Private ReadOnly m_Language As String
        Private ReadOnly m_Communication As ICommunication
        Private ReadOnly m_DataModel()() As String = CStubFiles.ReadTable("DataModel.txt")

        Public Sub New(ByVal a_Language As String, ByVal a_Communication As ICommunication)
            m_Language = a_Language
            m_Communication = a_Communication
        End Sub

        Public ReadOnly Property Language() As String Implements IAppEnvironment.Language
            Get
                Return m_Language
            End Get
        End Property

        Public ReadOnly Property Communication() As ICommunication Implements IAppEnvironment.Communication
            Get
                Return m_Communication
            End Get
        End Property

        Public Function ShowMessage(ByVal a_Text As String, ByVal a_Caption As String, ByVal a_Buttons As MessageBoxButtons, _
                                    ByVal a_Icon As MessageBoxIcon, ByVal a_DefaultButton As MessageBoxDefaultButton) As DialogResult Implements IAppEnvironment.ShowMessage
            Return MessageBox.Show(a_Text, a_Caption, a_Buttons, a_Icon, a_DefaultButton)
        End Function

        ''' <summary>
        ''' The rows of one table, with the columns named in the file's header after "Table".
        ''' </summary>
        Public Function GetDataModelTable(ByVal a_Name As String) As DataTable Implements IAppEnvironment.GetDataModelTable
            Dim l_Table As New DataTable(a_Name)
            For Each l_Column As String In m_DataModel(0).Skip(1)
                l_Table.Columns.Add(l_Column)
            Next
            For Each l_Row() As String In m_DataModel.Skip(1).Where(Function(a_Row) a_Row(0) = a_Name)
                l_Table.Rows.Add(l_Row.Skip(1).ToArray())
            Next
            Return l_Table
        End Function
    End Class

End Namespace

' Stand-in for the FDT runtime's registration services (IKS.DTM.FDT.Runtime): the runtime's catalog of
' DTM types is a plain file, FdtCatalog.txt, beside this assembly.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace IKS.DTM.FDT.Runtime

    Public NotInheritable Class CRTRegisterServices

        Public Enum RTCommProtocolId
            CPId_Profibus_32Bit
        End Enum

        Public Shared ReadOnly Property CatalogPath() As String = Path.Combine(CStubFiles.Folder, "FdtCatalog.txt")

        ''' <summary>
        ''' Records the type's ProgId, GUID and protocol in the catalog, replacing an older entry.
        ''' </summary>
        Public Shared Sub Register(ByVal a_Type As Type, ByVal a_Protocol As RTCommProtocolId)
            Unregister(a_Type)
            File.AppendAllText(CatalogPath, String.Join(ControlChars.Tab, Marshal.GenerateProgIdForType(a_Type), _
                                                        a_Type.GUID.ToString("B"), a_Protocol) & Environment.NewLine)
        End Sub

        ''' <summary>
        ''' Takes the type's entry out of the catalog.
        ''' </summary>
        Public Shared Sub Unregister(ByVal a_Type As Type)
            If Not File.Exists(CatalogPath) Then Return
            Dim l_Key As String = Marshal.GenerateProgIdForType(a_Type) & ControlChars.Tab
            File.WriteAllLines(CatalogPath, File.ReadAllLines(CatalogPath).Where(Function(a_Line) Not a_Line.StartsWith(l_Key)))
        End Sub

    End Class

End Namespace

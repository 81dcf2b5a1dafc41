' Part of the stand-ins: reads their plain data files, which lie beside this assembly.
Imports System.IO

''' <summary>
''' Tab-separated files with a header row, beside the stand-in assembly.
''' </summary>
Public NotInheritable Class CStubFiles

    ''' <summary>
    ''' The folder of this assembly; CodeBase keeps the original folder when a test runner shadow-copies it.
    ''' </summary>
    Public Shared ReadOnly Property Folder() As String = Path.GetDirectoryName(New Uri(GetType(CStubFiles).Assembly.CodeBase).LocalPath)

    ''' <summary>
    ''' All rows of a file, the header row first; a name without a folder is looked up beside this assembly.
    ''' </summary>
    Public Shared Function ReadTable(ByVal a_FileName As String) As String()()
        Return File.ReadAllLines(Path.Combine(Folder, a_FileName)).Where(Function(a_Line) a_Line <> "") _
                   .Select(Function(a_Line) a_Line.Split(ControlChars.Tab)).ToArray()
    End Function

End Class

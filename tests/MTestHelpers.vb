Imports System.Reflection

''' <summary>
''' Pumps the UI message loop, on which device transactions finish, and closes the frame's message boxes.
''' </summary>
Friend Module MTestHelpers

    Friend Function PumpUntil(ByVal a_Condition As Func(Of Boolean)) As Boolean
        Dim l_End As Date = Date.Now.AddSeconds(5)
        While Not a_Condition() AndAlso Date.Now < l_End
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Return a_Condition()
    End Function

    ''' <summary>
    ''' Runs a_Action and pumps until a message box shows; a timer started before finds the box, closes it
    ''' and returns its caption and texts, one a line (Nothing when none showed).
    ''' </summary>
    Friend Function CatchMessageBox(ByVal a_Action As Action) As String
        Dim l_Box As String = Nothing
        Using l_Timer As New Timer With {.Interval = 50}
            AddHandler l_Timer.Tick,
                Sub()
                    For Each l_Form As Form In Application.OpenForms
                        If l_Form.GetType().Name.Contains("MessageBox") Then
                            l_Box = l_Form.Text & vbLf & String.Join(vbLf, l_Form.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic) _
                                    .Where(Function(a_Field) a_Field.FieldType Is GetType(String)).Select(Function(a_Field) a_Field.GetValue(l_Form)))
                            l_Form.Close()
                            Exit For
                        End If
                    Next
                End Sub
            l_Timer.Start()
            a_Action()
            PumpUntil(Function() l_Box IsNot Nothing)
        End Using
        Return l_Box
    End Function

    Friend Function FindControl(Of T As Control)(ByVal a_Parent As Control, ByVal a_Name As String) As T
        Return DirectCast(a_Parent.Controls.Find(a_Name, True)(0), T)
    End Function

End Module

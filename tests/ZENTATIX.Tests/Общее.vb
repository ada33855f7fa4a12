Imports System.IO

' What several test classes need: answering message boxes and dialogs, a fresh drawing, waiting, closing windows.
Module Общее
    ' Disposes the windows a test leaves (Mono's X11 finalizers fail on forms left undisposed at exit).
    Sub ЗакрытьОкна()
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Name <> "Первоначальная").ToList
            f.Dispose()
        Next
    End Sub

    ' Runs xdotool on every visible window that matches each pattern ("^name$ action") until disposed.
    Class Отвечать
        Implements IDisposable
        Dim стоп As Boolean
        Sub New(ParamArray что() As String)
            If что.Length = 0 Then что = {"^(Yes|OK)$ mousemove --window %1 5 5 click 1"}
            Dim t As New Threading.Thread(Sub()
                                              Do Until стоп
                                                  Threading.Thread.Sleep(300)
                                                  For Each a In что
                                                      Using p = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name " & a) With {.UseShellExecute = False})
                                                          p.WaitForExit()
                                                      End Using
                                                  Next
                                              Loop
                                          End Sub) With {.IsBackground = True}
            t.Start()
        End Sub
        Sub Dispose() Implements IDisposable.Dispose
            стоп = True
        End Sub
    End Class

    ' Answers the next message boxes or dialogs named (a click, or how), times windows closed.
    Sub Answer(names As String, times As Integer, Optional how As String = "mousemove --window {0} 5 5 click 1")
        Dim x = Function(a As String)
                    Using p = Process.Start(New ProcessStartInfo("xdotool", a) With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        Dim o = p.StandardOutput.ReadToEnd() : p.WaitForExit() : Return o
                    End Using
                End Function
        Dim q = "search --onlyvisible --name ^(" & names & ")$"
        Call New Threading.Thread(Sub()
                                      For k = 1 To 300
                                          For Each id In x(q).Split({ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
                                              x(String.Format(how, id)) : Threading.Thread.Sleep(300)
                                              If Not x(q).Contains(id) Then times -= 1
                                              If times = 0 Then Exit Sub
                                          Next
                                          Threading.Thread.Sleep(100)
                                      Next
                                  End Sub).Start()
    End Sub

    ' A new drawing of the CAD stand-in (empty, or these lines of its text format).
    Sub НовыйЧертеж(ParamArray lines() As String)
        Dim d = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & ".dwg"
        If lines.Length > 0 Then File.WriteAllLines(d, {"ZENTATIX-CAD 1"}.Concat(lines))
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", d)
    End Sub

    Sub Wait(done As Func(Of Boolean))
        For k = 1 To 200
            Application.DoEvents()
            If done() Then Exit Sub
            Threading.Thread.Sleep(50)
        Next
    End Sub
End Module

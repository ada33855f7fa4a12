''' <summary>
''' Shared state of the long CAD runs that can be cancelled (Редактор, Чужая_трасса, Кабель_нумерация):
''' ShowCancelWindow shows the cancel window F2 (Form5) on the thread trd; closing it cancels the run.
''' </summary>
Module Окна
    Public F2 As Object
    Public trd As Threading.Thread

    ' The window is pumped inside a Finally, which an abort does not break into: the run's closing
    ' trd.Abort lands in the sleep, never inside the windowing driver (under Mono that loses its events).
    Sub ShowCancelWindow()
        Dim f As Form = Nothing
        Try
            Try
            Finally
                f = Form5 : F2 = f : f.Show()
            End Try
            Do While f.Visible
                Try
                Finally
                    Application.DoEvents()
                End Try
                Threading.Thread.Sleep(50)
            Loop
        Catch ex As Threading.ThreadAbortException
            Threading.Thread.ResetAbort()
        Catch ex As Exception
        End Try
        If f IsNot Nothing Then f.Dispose()
    End Sub

    ' The form whose public fields the settings dialogs (Пикет, Журнал, Отметки_ЗП) set: the calling
    ' Совместная_работа_ZENTATIX, else Кабель_основная.
    Friend Function Цель() As Object
        If TypeName(Form.ActiveForm) = "Совместная_работа_ZENTATIX" Then Return Form.ActiveForm
        Return My.Forms.Кабель_основная
    End Function

    ' A control of form f by name (controls are Friend, so late binding cannot reach them).
    Friend Function Элемент(f As Object, имя As String) As Object
        Return CType(f, Control).Controls.Find(имя, True)(0)
    End Function
End Module

''' <summary>
''' Shared state of the long CAD runs that can be cancelled (Редактор, Чужая_трасса, Кабель_нумерация):
''' Task_A shows the cancel window F2 (Form5) on the thread trd; closing it cancels the run.
''' </summary>
Module Окна
    Public F2 As Object
    Public trd As Threading.Thread

    Sub Task_A()
        Try
            F2 = Form5
            Application.Run(F2)
        Catch ex As Exception
        End Try
    End Sub

    ' The form whose public fields the settings dialogs (Пикет, Журнал, Отметки_ЗП) set: the calling
    ' Совместная_работа_ZENTATIX, else Кабель_основная (late-bound: it may be outside the build).
    Friend Function Цель() As Object
        If TypeName(Form.ActiveForm) = "Совместная_работа_ZENTATIX" Then Return Form.ActiveForm
        Try
            Return CallByName(My.Forms, "Кабель_основная", CallType.Get)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Module

' Окна, которые Экспресс_панель только открывает (.Show); их работа по коду программы не известна.
Public Class Маркеры
    Inherits Form
    Public Sub New()
        Text = "Маркеры" : TopMost = True
    End Sub
End Class

Public Class Нумерация
    Inherits Form
    Public Sub New()
        Text = "Нумерация" : TopMost = True
    End Sub
End Class

Public Class Form30
    Inherits Form
    Public Sub New()
        Text = "Form30" : TopMost = True
    End Sub
End Class

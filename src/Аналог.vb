' Analogue list window that Инфо closes with itself.
Public Class Аналог
    Inherits Form
End Class

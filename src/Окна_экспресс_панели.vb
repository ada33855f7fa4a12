' Маркеры и Form30: Экспресс_панель их только открывает (.Show); их работа по коду программы не известна.
Public Class Маркеры
    Inherits Form
    Public Sub New()
        Text = "Маркеры" : TopMost = True
    End Sub
End Class

''' <summary>Нумерация точек выбранной линии (Экспресс_панель.Namelinii): атрибут 0 её блоков "Кабельная линия" по порядку номеров = префикс + номер.</summary>
Public Class Нумерация
    Inherits Form
    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(150, 10)}
    Friend WithEvents TextBox2 As New TextBox With {.Location = New Point(150, 36), .Text = "1"}
    Friend WithEvents Button1 As New Button With {.Text = "Пронумеровать", .Location = New Point(150, 64), .AutoSize = True}

    Public Sub New()
        Controls.AddRange(New Control() {New Label With {.Text = "Префикс", .Location = New Point(12, 13), .AutoSize = True},
            New Label With {.Text = "Первый номер", .Location = New Point(12, 39), .AutoSize = True}, TextBox1, TextBox2, Button1})
        ClientSize = New Size(270, 100) : TopMost = True : Text = "Нумерация"
    End Sub

    ''' <summary>
    ''' Numbers follow the row order of DataGridView2 after the sort, not the drawing order. With
    ''' prefix "КЛ-" and first number 3, the first two matching rows get "КЛ-3" and "КЛ-4".
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim p = Экспресс_панель
        ' The run goes on only when exactly one line is selected and NameliniiV is empty;
        ' otherwise it stops here with a message.
        If p.Namelinii = "" Or p.linii > 1 Or p.NameliniiV <> "" Then MsgBox("Выберите одну КЛ из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : Exit Sub
        If Not IsNumeric(TextBox2.Text) Then MsgBox("Введите первый номер!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        p.MASSIVtab(p.Namelinii, 0)
        Form4.Close()
        ' Sorting ascending by column 3 before the loop sets the numbering order; without it,
        ' numbers would follow whatever order the grid last had.
        p.DataGridView2.Sort(p.DataGridView2.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
        Dim n = CInt(TextBox2.Text)
        For r = 0 To p.DataGridView2.RowCount - 1
            If p.DataGridView2.Item(6, r).Value = "Кабельная линия" Then
                Кабель_основная.Activdoc.HandleToObject(p.DataGridView2.Item(0, r).Value).GetAttributes()(0).TextString = TextBox1.Text & n
                ' Only matched rows advance n, so rows of other types leave no gaps in the
                ' sequence.
                n += 1
            End If
        Next
    End Sub
End Class

Public Class Form30
    Inherits Form
    Public Sub New()
        Text = "Form30" : TopMost = True
    End Sub
End Class

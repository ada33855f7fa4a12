''' <summary>
''' Ground elevation at a block point T0 from two picked ground points: T1 is picked by the caller,
''' the user types its Z (kof 1), picks the second point and types its Z (kof 2). The Z at T0 (projected
''' onto T1-T2) goes by Mykoff to Кабель_основная.TextBox15G (4), TextBox16G (5) or to cell
''' (stroka22, stroka11) of Кабель_редактор.DataGridView1 (6). The hidden caller is shown again.
''' </summary>
Public Class Отметка
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button
    Public T0(2) As Double
    Public T1 As Object
    Public Mykoff, kof, stroka11, stroka22 As Integer
    Private T2 As Object, Z1 As Double

    Public Sub New()
        Label1 = New Label() With {.Text = "Z, м", .Location = New Point(8, 16), .AutoSize = True}
        TextBox1 = New TextBox() With {.Location = New Point(50, 12), .Width = 120}
        Button1 = New Button() With {.Text = "OK", .Location = New Point(180, 4), .Size = New Size(70, 42)}
        Me.Controls.AddRange(New Control() {Label1, TextBox1, Button1})
        Me.AcceptButton = Button1
        Me.ClientSize = New Size(260, 52)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.Manual
        Me.TopMost = True
    End Sub

    Private ReadOnly Property Вызвал As Object
        Get
            Return If(Mykoff = 6, CObj(My.Forms.Кабель_редактор), My.Forms.Кабель_основная)
        End Get
    End Property

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim z As Double
        If Not Double.TryParse(TextBox1.Text.Replace(".", ","), Globalization.NumberStyles.Float, New Globalization.CultureInfo("ru-RU"), z) Then
            MsgBox("Введите отметку Z!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        End If
        If kof = 1 Then
            Z1 = z
            Me.Hide()
            Try
                T2 = Вызвал.Activdoc.Utility.GetPoint(, "Укажите 2-ую точку земли")
            Catch ex As Exception
                Me.Close() : Exit Sub
            End Try
            kof = 2
            TextBox1.Text = ""
            Me.Text = "Отметка земли (заполни Z - 2ой точки)"
            Me.Show()
            Me.Location = Cursor.Position
            TextBox1.Select()
            Exit Sub
        End If
        Dim dx = T2(0) - T1(0), dy = T2(1) - T1(1), d = dx * dx + dy * dy
        Dim t = If(d = 0, 0, ((T0(0) - T1(0)) * dx + (T0(1) - T1(1)) * dy) / d)
        Dim r = Format(Z1 + t * (z - Z1), "0.00")
        Try
            If Mykoff = 6 Then
                Элемент(Вызвал, "DataGridView1").Item(stroka22, stroka11).Value = r
            Else
                Элемент(Вызвал, If(Mykoff = 4, "TextBox15G", "TextBox16G")).Text = r
            End If
        Catch ex As Exception
        End Try
        Me.Close()
    End Sub

    Private Sub Отметка_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Вызвал.Show()
        Catch ex As Exception
        End Try
    End Sub
End Class

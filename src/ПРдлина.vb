''' <summary>
''' Ruling span of a line (Form2's crossing clearance): the poles (Блок_Опора_Нилед) of the line
''' chosen in ComboBox6, in the order of their numbers, give the spans l; √(Σl³/Σl) goes into
''' TextBox32 of the window that opened it (Form2 or Механика) and RASHET becomes 1.
''' </summary>
Public Class ПРдлина
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents Button1 As Button
    Public RASHET As Integer

    Public Sub New()
        ComboBox6 = New ComboBox() With {.Location = New Point(12, 12), .Width = 260, .DropDownStyle = ComboBoxStyle.DropDownList}
        Button1 = New Button() With {.Text = "Рассчитать", .Location = New Point(172, 42), .Width = 100}
        Me.Controls.AddRange(New Control() {ComboBox6, Button1})
        Me.ClientSize = New Size(284, 76)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Приведенный пролёт"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim p As New SortedList(Of Double, Object)
        For Each o In Form2.Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" AndAlso o.EffectiveName = "Блок_Опора_Нилед" AndAlso o.Layer = ComboBox6.Text Then
                Dim n = o.GetAttributes()(1).TextString.Split({"\P"}, StringSplitOptions.None)(0)
                If IsNumeric(n) AndAlso Not p.ContainsKey(CDbl(n)) Then p.Add(CDbl(n), o.InsertionPoint)
            End If
        Next
        Dim s1 = 0.0, s3 = 0.0
        For i = 1 To p.Count - 1
            Dim a = p.Values(i - 1), b = p.Values(i), l = Math.Sqrt((b(0) - a(0)) ^ 2 + (b(1) - a(1)) ^ 2) / Form1.MASHTAB
            s1 += l : s3 += l ^ 3
        Next
        If s1 = 0 Then MsgBox("На линии нет пролётов!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
        Owner.Controls.Find("TextBox32", True)(0).Text = Format(Math.Sqrt(s3 / s1), "0.0")
        RASHET = 1
        Me.Close()
    End Sub
End Class

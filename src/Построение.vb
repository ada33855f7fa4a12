''' <summary>
''' Ground line of the span profile (Form2.Button20): after a cancelled pick it offers to go on
''' from the last point TN in Activdoc1 (with ground marks when CheckBox1 is set) or to finish.
''' </summary>
Public Class Построение
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Public Activdoc1 As Object
    ''' <summary>
    ''' While kof is 0, Продолжить does nothing.
    ''' </summary>
    Public kof As Integer
    ''' <summary>
    ''' The current start point (x, y, z). It is overwritten after each pick, so every new segment
    ''' begins where the last one ended.
    ''' </summary>
    Public TN(2) As Double

    Public Sub New()
        CheckBox1 = New CheckBox() With {.Text = "Отметки земли", .Location = New Point(12, 12), .AutoSize = True}
        Button1 = New Button() With {.Text = "Продолжить", .Location = New Point(12, 40), .Width = 110}
        Button2 = New Button() With {.Text = "Завершить", .Location = New Point(130, 40), .Width = 110}
        Me.Controls.AddRange(New Control() {CheckBox1, Button1, Button2})
        Me.ClientSize = New Size(252, 74)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.TopMost = True
        Me.Text = "Построение"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If kof = 0 Then Exit Sub
        ' The form is hidden so the user can pick in the drawing.
        Me.Hide()
        Try
            ' The loop has no exit test. It ends only when a step outside the inner Try throws,
            ' for example GetPoint, and the Catch then shows the form again.
            Do
                Dim p = Activdoc1.Utility.GetPoint(TN, "Укажите следующую точку")
                Activdoc1.Layers.Add("Профиль ВЛ_Черные отметки")
                Activdoc1.ModelSpace.AddLine(TN, p).layer = "Профиль ВЛ_Черные отметки"
                If CheckBox1.Checked Then
                    ' A failed block insert or property set is swallowed, so the ground line keeps
                    ' being drawn.
                    Try
                        Dim b = Activdoc1.ModelSpace.InsertBlock(p, "Отметка земли", 1, 1, 1, 0)
                        b.GetAttributes()(1).TextString = ""
                        b.GetDynamicBlockProperties()(2).value = p(1)
                    Catch
                    End Try
                End If
                ' TN is copied element by element rather than replaced by p, because p is the next
                ' GetPoint's base point.
                TN(0) = p(0) : TN(1) = p(1) : TN(2) = p(2)
            Loop
        Catch
            Me.Show()
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
        Form2.Show()
    End Sub
End Class

' Two toolbar handlers start an interactive drawing in the open CAD document. One handler works
' from the M-suffixed inputs and the other from the G-suffixed inputs. Each checks the CAD link
' with FunCAD, rejects blank or "0" required fields, calls FunActiv and copies its inputs into the
' shared TextBox1 and related controls. It then hides the form and asks for a start point in TN.
' Next it calls its own routine (RISOVANIEM or RISOVANIEG), clears RIS and calls RISOVANIE with FF
' "1". Finally it shows Кабель_меню at the cursor. The form reappears only if point picking fails.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports Newtonsoft.Json

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed unchanged to both drawing calls in each handler. It is typed Object, so any value can
    ''' travel between those routines.
    ''' </summary>
    Public starBlock As Object

    ''' <summary>
    ''' Runs the M-input drawing. Each check returns before anything is drawn, so a failed check
    ''' leaves the form visible and unchanged.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim f As Integer = 0
        Dim FF As String = ""

        Dim Error1 As Integer = 0
        ' FunCAD signals failure by setting Error1 to 1. Any other value lets the handler continue
        ' with AcadApp and Activdoc.
        FunCAD(Error1, AcadApp, Activdoc)
        If Error1 = 1 Then
            Exit Sub
        End If


        If TextBox1M.Text = "" Then
            MsgBox("Заполните ИМЯ линии/трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If

        Try
            ' Checks compare text only: exactly "" or "0" is rejected, while "0.0" or non-numeric
            ' text passes. Because And/Or do not short-circuit, both sides are always evaluated.
            If CheckBox1M.Checked = True And (TextBox4M.Text = "" Or TextBox4M.Text = "0") Then
                MsgBox("Заполните расстояние между линиями!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If CheckBox3M.Checked = True And (TextBox5M.Text = "" Or TextBox5M.Text = "0") Then
                MsgBox("Заполните расстояние между линиями!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If CheckBox4M.Checked = True And (TextBox7M.Text = "" Or TextBox7M.Text = "0") Then
                MsgBox("Заполните расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If CheckBox5M.Checked = True And (TextBox6M.Text = "" Or TextBox6M.Text = "0") Then
                MsgBox("Заполните расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If CheckBox6M.Checked = True And (TextBox8M.Text = "" Or TextBox8M.Text = "0") Then
                MsgBox("Заполните расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            If CheckBox7.Checked = True And (TextBox11.Text = "" Or TextBox11.Text = "0") Then
                MsgBox("Установите максимальную длину участка КЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            ' Index 0 of ComboBox1 needs no radius. Any other selection, including -1 when nothing
            ' is picked, requires TextBox9.
            If ComboBox1.SelectedIndex <> 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                MsgBox("Установите радиус КЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            ' Both sizes are required on every run, with no checkbox gating them. A blank or "0"
            ' in either one stops the handler.
            If TextBox24.Text = "" Or TextBox24.Text = "0" Or TextBox25.Text = "" Or TextBox25.Text = "0" Then
                MsgBox("Установите размеры муфты!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Try
                If DataGridView3.RowCount > 0 Then
                    For r As Integer = DataGridView3.RowCount - 1 To 0 Step -1
                        ' Rows whose second column is empty are dropped before drawing. The scan
                        ' runs from the bottom up, so removal never shifts a row still to be
                        ' checked; the blank new-row line is skipped.
                        If Not DataGridView3.Rows(r).IsNewRow AndAlso (DataGridView3.Item(1, r).Value = "" Or DataGridView3.Item(1, r).Value = Nothing) Then
                            DataGridView3.Rows.RemoveAt(r)
                        End If
                    Next
                    ' After the cleanup, no cell or row is left current or selected.
                    DataGridView3.CurrentCell = Nothing
                    DataGridView3.ClearSelection()
                End If

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        ' Runs only after every check has passed, and before the inputs are copied.
        FunActiv()

        ' Copies the text, checkbox states, button tags and images from the M-suffixed controls
        ' onto the unsuffixed ones.
        Try
            TextBox1.Text = TextBox1M.Text
            TextBox2.Text = TextBox2M.Text
            TextBox3.Text = TextBox3M.Text
            TextBox4.Text = TextBox4M.Text
            TextBox5.Text = TextBox5M.Text
            TextBox6.Text = TextBox6M.Text
            TextBox7.Text = TextBox7M.Text
            TextBox8.Text = TextBox8M.Text
            CheckBox1.Checked = CheckBox1M.Checked
            CheckBox3.Checked = CheckBox3M.Checked
            CheckBox4.Checked = CheckBox4M.Checked
            CheckBox5.Checked = CheckBox5M.Checked
            CheckBox6.Checked = CheckBox6M.Checked
            Button1.Tag = Button1M.Tag
            Button2.Tag = Button2M.Tag
            Button3.Tag = Button3M.Tag
            Button1.BackgroundImage = Button1M.BackgroundImage
            Button2.BackgroundImage = Button2M.BackgroundImage
            Button3.BackgroundImage = Button3M.BackgroundImage
        Catch ex As Exception

        End Try
        ' The form is hidden so the user can pick in the drawing. Hiding happens before GetPoint
        ' and is undone only on the failure path.
        Me.Hide()
        Try
            ' GetPoint raises an error when the pick is cancelled, and that lands in the Catch.
            ' Setting Z to 0 puts the start point on the XY plane.
            TN = Activdoc.Utility.GetPoint(, "Укажите начальную точку КЛ")
            TN(2) = 0
        Catch
            ' f = 1 marks a failed pick so the form is shown again at ShowForm. On success the
            ' form stays hidden and the menu appears instead.
            f = 1
            GoTo ShowForm
        End Try

        ' Call order is fixed. The specific routine runs first with an empty flag, then RIS is set
        ' to 0 before RISOVANIE runs with FF "1". TN, UGOL and starBlock are shared by both calls.
        RISOVANIEM(Activdoc, TN, UGOL, "", starBlock)
        FF = "1"
        RIS = 0
        RISOVANIE(Activdoc, TN, UGOL, FF, starBlock)
        ' The menu is placed at the current screen cursor position. Any error here is swallowed,
        ' so the handler still ends normally.
        Try
            Кабель_меню.Show()
            Кабель_меню.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)
        Catch ex As Exception

        End Try

ShowForm:
        If f = 1 Then
            MyBase.Show()
        End If
    End Sub

    ''' <summary>
    ''' Runs the G-input drawing. Its flow matches the handler above, but it has different checks, a
    ''' shorter copy step and RISOVANIEG as its first drawing call.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Dim f As Integer = 0
        Dim FF As String = ""

        Dim Error1 As Integer = 0
        FunCAD(Error1, AcadApp, Activdoc)
        If Error1 = 1 Then
            Exit Sub
        End If


        If TextBox1G.Text = "" Then
            MsgBox("Заполни ИМЯ линии/трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If

        Try
            ' When a checkbox is ticked, both the spacing and the diameter field must be filled.
            If CheckBox1G.Checked = True And (TextBox4G.Text = "" Or TextBox4G.Text = "0" Or TextBox6G.Text = "" Or TextBox6G.Text = "0") Then
                MsgBox("Заполни расстояние между проколами и диаметр ГНБ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If CheckBox3G.Checked = True And (TextBox5G.Text = "" Or TextBox5G.Text = "0" Or TextBox8G.Text = "" Or TextBox8G.Text = "0") Then
                MsgBox("Заполни расстояние между проколами и диаметр ГНБ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' TextBox7G is required on every run, whatever the checkboxes say.
            If TextBox7G.Text = "" Or TextBox7G.Text = "0" Then
                MsgBox("Заполни диаметр ГНБ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            If CheckBox7.Checked = True And (TextBox11.Text = "" Or TextBox11.Text = "0") Then
                MsgBox("Установи максимальную длину участка КЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            If ComboBox1.SelectedIndex <> 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                MsgBox("Установи радиус КЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            ' Both camera sizes are required only when CheckBox16 is ticked.
            If CheckBox16.Checked = True Then
                If TextBox36.Text = "" Or TextBox36.Text = "0" Or TextBox37.Text = "" Or TextBox37.Text = "0" Then
                    MsgBox("Установи размеры камеры для ГШБ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            End If

        Catch ex As Exception

        End Try

        FunActiv()
        Try
            ' Only three text fields are copied here. The spacing fields, checkbox states and
            ' button tags keep whatever values they already had.
            TextBox1.Text = TextBox1G.Text
            TextBox2.Text = TextBox2G.Text
            TextBox3.Text = TextBox3G.Text
        Catch ex As Exception

        End Try


        Me.Hide()
        Try
            TN = Activdoc.Utility.GetPoint(, "Укажите начальную точку закрытого перехода")
            TN(2) = 0
        Catch
            f = 1
            GoTo ShowForm
        End Try


        ' Uses the same start point TN and angle UGOL that RISOVANIE then receives, with RIS reset
        ' to 0 in between.
        RISOVANIEG(Activdoc, TN, UGOL, "", starBlock)
        FF = "1"
        RIS = 0
        RISOVANIE(Activdoc, TN, UGOL, FF, starBlock)
        Try
            Кабель_меню.Show()
            Кабель_меню.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)
        Catch ex As Exception

        End Try

ShowForm:
        ' Reached directly after a successful draw as well, so the f test keeps the form hidden in
        ' that case.
        If f = 1 Then
            MyBase.Show()
        End If
    End Sub
End Class

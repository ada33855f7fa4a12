' Keeps integer-only grid cells, saves crossing parameters into a CAD drawing block, and drives
' the input controls of the grounding calculation. CellEditing2 and CellEditing4 expect the grid's
' text editing control as sender and strip every character other than digits and '-'.
' Button24_Click asks for confirmation, checks that a block handle (PamHandle) and a crossing are
' chosen, binds AcadApp over COM using the ProgID in Form1.progIDstr, then writes a '*'-separated
' string into attribute 14 of the block found in Activdoc. The combo, up-down and text handlers
' fill preset values, normalise '.' to ',', and call OCHIS so that any edit hides the labels it
' controls.
Imports System.Text.RegularExpressions

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For DataGridView50 columns 1 to 3, removes every non-digit, non-hyphen character from the
    ''' cell being edited and shows a tooltip. Any exception, such as a failed cast of sender or a
    ''' missing current cell, is swallowed, so the text is left unchanged.
    ''' </summary>
    Sub CellEditing2(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If (Me.DataGridView50.CurrentCell.ColumnIndex = 1 Or Me.DataGridView50.CurrentCell.ColumnIndex = 2 Or Me.DataGridView50.CurrentCell.ColumnIndex = 3) Then

                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)

                ' The class matches any single character that is neither a digit nor a hyphen, so
                ' spaces, commas and periods are rejected. A hyphen is kept wherever it stands,
                ' not only at the start.
                Dim invalid As String = "[^0-9-]"

                If Regex.IsMatch(tb.Text, invalid) Then

                    Dim cp As Integer
                    ' Only the text before the caret is cleaned and measured. Example: text "12a3"
                    ' with the caret at 3 gives the prefix "12a", which cleans to "12", so cp = 2
                    ' and the new text "123" keeps the caret after "2".
                    cp = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), invalid, "").Length
                    tb.Text = Regex.Replace(tb.Text, invalid, "")
                    ' Removing characters shifts the text left, so the caret is moved back by the
                    ' number of rejected characters that stood before it.
                    tb.SelectionStart = cp

                    ' Me.Height / 2 is floating division, and CInt rounds the result. The tooltip
                    ' is shown at the middle of the form for 3000 ms.
                    Dim H_center As Integer = CInt(Me.Height / 2)
                    Dim W_center As Integer = CInt(Me.Width / 2)
                    ' Tt is a ToolTip shared by both cell filters, so its colours, icon and title
                    ' are set again before every Show.
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, W_center, H_center, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as CellEditing2, applied to DataGridView51 columns 0, 2 and 3. A change to the
    ''' rule must be made in both methods to keep them in step.
    ''' </summary>
    Sub CellEditing4(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If (Me.DataGridView51.CurrentCell.ColumnIndex = 3 Or Me.DataGridView51.CurrentCell.ColumnIndex = 2 Or Me.DataGridView51.CurrentCell.ColumnIndex = 0) Then

                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)

                Dim invalid As String = "[^0-9-]"

                If Regex.IsMatch(tb.Text, invalid) Then

                    Dim cp As Integer
                    cp = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), invalid, "").Length
                    tb.Text = Regex.Replace(tb.Text, invalid, "")
                    tb.SelectionStart = cp

                    Dim H_center As Integer = CInt(Me.Height / 2)
                    Dim W_center As Integer = CInt(Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, W_center, H_center, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the crossing parameters into the selected block. Each failed precondition shows a
    ''' message and returns before anything is written. The order is confirmation, selection checks,
    ''' binding to the CAD application, busy check, document activation, and only then the write.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        Try
            Dim message As String = "Вы уверены, что хотите сохранить параметры пересечения???"

            ' Only Yes continues. No and Cancel both end the handler silently.
            Dim buttons As Integer = MsgBoxStyle.YesNoCancel
            Dim caption As String
            caption = "Сообщение"

            Dim result As MsgBoxResult = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, caption)
            If result = vbYes Then

                Try
                    ' An empty PamHandle means no block has been chosen to receive the data. If
                    ' one of these checks throws, the empty Catch lets the save continue.
                    If PamHandle = "" Then
                        MsgBox("Не выбрана опора для сохранения!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                    ' A crossing counts as chosen when ComboBox28 has an index of 1 or more (index
                    ' 0 counts as none) or when ComboBox32 has text. Both are evaluated because
                    ' And does not short-circuit.
                    If ComboBox28.SelectedIndex < 1 And ComboBox32.Text = "" Then
                        MsgBox("Выберите пересечение!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch
                End Try

                ' Exactly one of the three ProgID branches can match. If Form1.progIDstr matches
                ' none of them, AcadApp keeps whatever object it already held. A failure of
                ' CreateObject is reported as the application not running and aborts.
                If Form1.progIDstr = "AutoCAD.Application" Then
                    Try
                        AcadApp = CreateObject(Form1.progIDstr)
                        AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End Try

                    Try
                        ' A non-quiescent application is in the middle of a command, so the save
                        ' stops there. An error while reading the state is ignored and the save
                        ' proceeds.
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                    Catch
                    End Try
                End If

                If Form1.progIDstr = "NanoCAD.Application" Then
                    Try
                        AcadApp = CreateObject(Form1.progIDstr)
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End Try

                    Try
                        ' This branch reads the state through GetState, while the other two
                        ' branches use GetAcadState.
                        If AcadApp.GetState.IsQuiescent = False Then
                            MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                    Catch
                    End Try
                End If

                If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        AcadApp = CreateObject(Form1.progIDstr)
                    Catch
                        MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End Try

                    Try
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                    Catch
                    End Try
                End If

                ' Activdoc is the drawing chosen earlier. If Activate fails, the drawing is
                ' treated as closed, and its name is recovered from the form caption by removing
                ' the prefix.
                Try
                    Activdoc.Activate()
                Catch
                    MsgBox("Файл: " & Me.Text.Replace("Расчеты для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try

                ' These are untyped late-bound variables, so the member calls below are resolved
                ' at run time against the COM objects.
                Dim atts
                Dim str_do
                Dim obj

                ' Resolves the stored handle to the block in that drawing. An error here is caught
                ' by the outer handler and reported as not saved.
                obj = Activdoc.HandleToObject(PamHandle)

                atts = obj.GetDynamicBlockProperties
                ' GetAttributes returns the block's attribute references as an array indexed from
                ' 0.
                str_do = obj.GetAttributes

                Try
                    Dim txtserv As String = ""
                    ' Each crossing record has eight '*'-separated fields, and a second record is
                    ' appended after '^'. The first record uses ComboBox28 with TextBoxes 47, 48,
                    ' 52, 53, 54 and 154. TextBox45 opens both records.
                    If ComboBox28.SelectedIndex > 0 Then
                        txtserv = TextBox45.Text & "*" & ComboBox28.Text & "*" & TextBox47.Text & "*" & TextBox48.Text & "*" & TextBox52.Text & "*" & TextBox53.Text & "*" & TextBox54.Text & "*" & TextBox154.Text

                        If ComboBox32.Text <> "" Then
                            ' "**" leaves the fifth field empty, so the ComboBox32 record also has
                            ' eight fields. For example, a ComboBox32 value of "X" with only
                            ' TextBox45 = "1" filled gives "1*X*****".
                            txtserv = txtserv & "^" & TextBox45.Text & "*" & ComboBox32.Text & "*" & TextBox55.Text & "*" & TextBox56.Text & "**" & TextBox50.Text & "*" & TextBox49.Text & "*" & TextBox149.Text
                        End If
                    Else
                        ' Reached when ComboBox28 has no real selection, so only the ComboBox32
                        ' record is stored, with no '^'.
                        txtserv = TextBox45.Text & "*" & ComboBox32.Text & "*" & TextBox55.Text & "*" & TextBox56.Text & "**" & TextBox50.Text & "*" & TextBox49.Text & "*" & TextBox149.Text
                    End If

                    ' The crossing parameters are stored in the block's attribute at index 14, so
                    ' the block must have at least 15 attributes. If it has fewer, the error
                    ' is reported, nothing is written and no toast appears.
                    str_do(14).TextString = txtserv

                    Try
                        ' Random.Next with equal bounds returns that bound, so the ToastForm
                        ' argument is always 2000 and the height below is always 100. A failure to
                        ' show the toast is ignored, because the attribute has already been
                        ' written.
                        Dim t As New ToastForm(rng.Next(2000, 2000), "Параметры пересечения сохранены!!!")
                        t.Height = rng.Next(100, 100)
                        t.Show()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MsgBox("Параметры пересечения не сохранены!!!" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
            End If
        Catch ex As System.Exception
            ' Catches errors raised outside the inner Try blocks, such as a failed HandleToObject
            ' or GetAttributes, and reports them as not saved.
            MsgBox("Параметры пересечения не сохранены!!!" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    ''' <summary>
    ''' Although the handler is named for ItemClicked, it is wired to SizeChanged. It keeps the
    ''' progress bar 70 pixels narrower than the tool strip after every resize.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As EventArgs) Handles ToolStrip1.SizeChanged
        Try
            ToolStripProgressBar1.Width = ToolStrip1.Width - 70
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hides nine labels and resets three labels to their default explanations of tc, nв and Lг.
    ''' Both text handlers below call it, so any edit of TextBox61 or TextBox70 hides the labels
    ''' these texts govern.
    ''' </summary>
    Private Sub OCHIS()
        Try
            Label232.Visible = False
            Label236.Visible = False
            Label239.Visible = False
            Label242.Visible = False
            Label245.Visible = False

            Label247.Visible = False
            Label249.Visible = False
            Label248.Visible = False

            Label250.Visible = False

            Label237.Text = ": где, tc - расстояние от поверхности земли до середины заземлителя"
            Label240.Text = ": где, nв - коэффициент использования вертикальных заземлителей"
            Label244.Text = ": где, Lг - длина горизонтального заземлителя"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps the selected list position to a preset number in TextBox62. Index 0 clears the box, and
    ''' an index outside 0 to 43, including -1, leaves it unchanged. Index 22 writes "2,5" with a
    ''' comma, matching the comma decimal form used by the text handlers.
    ''' </summary>
    Private Sub ComboBox33_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox33.SelectedIndexChanged
        Try
            If ComboBox33.SelectedIndex = 0 Then
                TextBox62.Text = ""
            End If
            If ComboBox33.SelectedIndex = 1 Then
                TextBox62.Text = "2000"
            End If
            If ComboBox33.SelectedIndex = 2 Then
                TextBox62.Text = "1000"
            End If
            If ComboBox33.SelectedIndex = 3 Then
                TextBox62.Text = "50000"
            End If
            If ComboBox33.SelectedIndex = 4 Then
                TextBox62.Text = "20000"
            End If
            If ComboBox33.SelectedIndex = 5 Then
                TextBox62.Text = "70"
            End If
            If ComboBox33.SelectedIndex = 6 Then
                TextBox62.Text = "1"
            End If
            If ComboBox33.SelectedIndex = 7 Then
                TextBox62.Text = "50"
            End If
            If ComboBox33.SelectedIndex = 8 Then
                TextBox62.Text = "50"
            End If
            If ComboBox33.SelectedIndex = 9 Then
                TextBox62.Text = "60"
            End If
            If ComboBox33.SelectedIndex = 10 Then
                TextBox62.Text = "20"
            End If
            If ComboBox33.SelectedIndex = 11 Then
                TextBox62.Text = "275"
            End If
            If ComboBox33.SelectedIndex = 12 Then
                TextBox62.Text = "300"
            End If
            If ComboBox33.SelectedIndex = 13 Then
                TextBox62.Text = "800"
            End If
            If ComboBox33.SelectedIndex = 14 Then
                TextBox62.Text = "2000"
            End If
            If ComboBox33.SelectedIndex = 15 Then
                TextBox62.Text = "2"
            End If
            If ComboBox33.SelectedIndex = 16 Then
                TextBox62.Text = "5500"
            End If
            If ComboBox33.SelectedIndex = 17 Then
                TextBox62.Text = "40"
            End If
            If ComboBox33.SelectedIndex = 18 Then
                TextBox62.Text = "5000"
            End If
            If ComboBox33.SelectedIndex = 19 Then
                TextBox62.Text = "30"
            End If
            If ComboBox33.SelectedIndex = 20 Then
                TextBox62.Text = "150"
            End If
            If ComboBox33.SelectedIndex = 21 Then
                TextBox62.Text = "15000"
            End If
            If ComboBox33.SelectedIndex = 22 Then
                TextBox62.Text = "2,5"
            End If
            If ComboBox33.SelectedIndex = 23 Then
                TextBox62.Text = "250"
            End If
            If ComboBox33.SelectedIndex = 24 Then
                TextBox62.Text = "60"
            End If
            If ComboBox33.SelectedIndex = 25 Then
                TextBox62.Text = "150"
            End If
            If ComboBox33.SelectedIndex = 26 Then
                TextBox62.Text = "50"
            End If
            If ComboBox33.SelectedIndex = 27 Then
                TextBox62.Text = "500"
            End If

            If ComboBox33.SelectedIndex = 28 Then
                TextBox62.Text = "4000"
            End If
            If ComboBox33.SelectedIndex = 29 Then
                TextBox62.Text = "60"
            End If
            If ComboBox33.SelectedIndex = 30 Then
                TextBox62.Text = "1000"
            End If
            If ComboBox33.SelectedIndex = 31 Then
                TextBox62.Text = "60"
            End If
            If ComboBox33.SelectedIndex = 32 Then
                TextBox62.Text = "55"
            End If
            If ComboBox33.SelectedIndex = 33 Then
                TextBox62.Text = "20"
            End If
            If ComboBox33.SelectedIndex = 34 Then
                TextBox62.Text = "100"
            End If
            If ComboBox33.SelectedIndex = 35 Then
                TextBox62.Text = "150"
            End If
            If ComboBox33.SelectedIndex = 36 Then
                TextBox62.Text = "60"
            End If
            If ComboBox33.SelectedIndex = 37 Then
                TextBox62.Text = "400"
            End If
            If ComboBox33.SelectedIndex = 38 Then
                TextBox62.Text = "1000"
            End If
            If ComboBox33.SelectedIndex = 39 Then
                TextBox62.Text = "30"
            End If
            If ComboBox33.SelectedIndex = 40 Then
                TextBox62.Text = "50"
            End If
            If ComboBox33.SelectedIndex = 41 Then
                TextBox62.Text = "53"
            End If
            If ComboBox33.SelectedIndex = 42 Then
                TextBox62.Text = "3000"
            End If
            If ComboBox33.SelectedIndex = 43 Then
                TextBox62.Text = "5000"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same index-to-value table as ComboBox33, applied to TextBox63. An edit to one table
    ''' must be repeated in the other for the two lists to stay in step.
    ''' </summary>
    Private Sub ComboBox34_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox34.SelectedIndexChanged
        Try
            If ComboBox34.SelectedIndex = 0 Then
                TextBox63.Text = ""
            End If
            If ComboBox34.SelectedIndex = 1 Then
                TextBox63.Text = "2000"
            End If
            If ComboBox34.SelectedIndex = 2 Then
                TextBox63.Text = "1000"
            End If
            If ComboBox34.SelectedIndex = 3 Then
                TextBox63.Text = "50000"
            End If
            If ComboBox34.SelectedIndex = 4 Then
                TextBox63.Text = "20000"
            End If
            If ComboBox34.SelectedIndex = 5 Then
                TextBox63.Text = "70"
            End If
            If ComboBox34.SelectedIndex = 6 Then
                TextBox63.Text = "1"
            End If
            If ComboBox34.SelectedIndex = 7 Then
                TextBox63.Text = "50"
            End If
            If ComboBox34.SelectedIndex = 8 Then
                TextBox63.Text = "50"
            End If
            If ComboBox34.SelectedIndex = 9 Then
                TextBox63.Text = "60"
            End If
            If ComboBox34.SelectedIndex = 10 Then
                TextBox63.Text = "20"
            End If
            If ComboBox34.SelectedIndex = 11 Then
                TextBox63.Text = "275"
            End If
            If ComboBox34.SelectedIndex = 12 Then
                TextBox63.Text = "300"
            End If
            If ComboBox34.SelectedIndex = 13 Then
                TextBox63.Text = "800"
            End If
            If ComboBox34.SelectedIndex = 14 Then
                TextBox63.Text = "2000"
            End If
            If ComboBox34.SelectedIndex = 15 Then
                TextBox63.Text = "2"
            End If
            If ComboBox34.SelectedIndex = 16 Then
                TextBox63.Text = "5500"
            End If
            If ComboBox34.SelectedIndex = 17 Then
                TextBox63.Text = "40"
            End If
            If ComboBox34.SelectedIndex = 18 Then
                TextBox63.Text = "5000"
            End If
            If ComboBox34.SelectedIndex = 19 Then
                TextBox63.Text = "30"
            End If
            If ComboBox34.SelectedIndex = 20 Then
                TextBox63.Text = "150"
            End If
            If ComboBox34.SelectedIndex = 21 Then
                TextBox63.Text = "15000"
            End If
            If ComboBox34.SelectedIndex = 22 Then
                TextBox63.Text = "2,5"
            End If
            If ComboBox34.SelectedIndex = 23 Then
                TextBox63.Text = "250"
            End If
            If ComboBox34.SelectedIndex = 24 Then
                TextBox63.Text = "60"
            End If
            If ComboBox34.SelectedIndex = 25 Then
                TextBox63.Text = "150"
            End If
            If ComboBox34.SelectedIndex = 26 Then
                TextBox63.Text = "50"
            End If
            If ComboBox34.SelectedIndex = 27 Then
                TextBox63.Text = "500"
            End If

            If ComboBox34.SelectedIndex = 28 Then
                TextBox63.Text = "4000"
            End If
            If ComboBox34.SelectedIndex = 29 Then
                TextBox63.Text = "60"
            End If
            If ComboBox34.SelectedIndex = 30 Then
                TextBox63.Text = "1000"
            End If
            If ComboBox34.SelectedIndex = 31 Then
                TextBox63.Text = "60"
            End If
            If ComboBox34.SelectedIndex = 32 Then
                TextBox63.Text = "55"
            End If
            If ComboBox34.SelectedIndex = 33 Then
                TextBox63.Text = "20"
            End If
            If ComboBox34.SelectedIndex = 34 Then
                TextBox63.Text = "100"
            End If
            If ComboBox34.SelectedIndex = 35 Then
                TextBox63.Text = "150"
            End If
            If ComboBox34.SelectedIndex = 36 Then
                TextBox63.Text = "60"
            End If
            If ComboBox34.SelectedIndex = 37 Then
                TextBox63.Text = "400"
            End If
            If ComboBox34.SelectedIndex = 38 Then
                TextBox63.Text = "1000"
            End If
            If ComboBox34.SelectedIndex = 39 Then
                TextBox63.Text = "30"
            End If
            If ComboBox34.SelectedIndex = 40 Then
                TextBox63.Text = "50"
            End If
            If ComboBox34.SelectedIndex = 41 Then
                TextBox63.Text = "53"
            End If
            If ComboBox34.SelectedIndex = 42 Then
                TextBox63.Text = "3000"
            End If
            If ComboBox34.SelectedIndex = 43 Then
                TextBox63.Text = "5000"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' While the pointer is over the button, PictureBox63 is shown filling its container and
    ''' brought above its siblings. MouseLeave hides it again.
    ''' </summary>
    Private Sub ToolStripButton43_MouseHover(sender As Object, e As EventArgs) Handles ToolStripButton43.MouseHover
        Try
            PictureBox63.Visible = True
            PictureBox63.Dock = DockStyle.Fill
            PictureBox63.BringToFront()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton43_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripButton43.MouseLeave
        Try
            PictureBox63.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 shows the rod label, picture and up-down, and presets 1,5 and 14. Index 1 keeps the
    ''' rod label but hides the up-down without changing the values. Index 2 switches to the
    ''' flange-width label and picture and sets TextBox64 to 50.
    ''' </summary>
    Private Sub ComboBox35_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox35.SelectedIndexChanged
        Try
            If ComboBox35.SelectedIndex = 0 Then
                Label219.Text = "Диаметр стержня, D:"
                PictureBox65.Visible = False
                PictureBox66.Visible = True
                TextBox70.Text = "1,5"
                TextBox64.Text = "14"
                DomainUpDown1.Visible = True
                ' If the index actually changes, DomainUpDown1_SelectedItemChanged runs and
                ' rewrites TextBox70 as 1.5 × 1.
                DomainUpDown1.SelectedIndex = 0
            End If

            If ComboBox35.SelectedIndex = 1 Then
                Label219.Text = "Диаметр стержня, D:"
                PictureBox65.Visible = False
                PictureBox66.Visible = True
                DomainUpDown1.Visible = False
            End If

            If ComboBox35.SelectedIndex = 2 Then
                Label219.Text = "Ширина полки, b:"
                PictureBox65.Visible = True
                PictureBox66.Visible = False
                TextBox64.Text = "50"
                DomainUpDown1.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' TextBox69 is editable only for the first option. Any other choice disables it and clears its
    ''' text, so a hidden old value does not remain.
    ''' </summary>
    Private Sub ComboBox36_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox36.SelectedIndexChanged
        Try
            If ComboBox36.SelectedIndex = 0 Then
                TextBox69.Enabled = True
            Else
                TextBox69.Enabled = False
                TextBox69.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DomainUpDown1_SelectedItemChanged(sender As Object, e As EventArgs) Handles DomainUpDown1.SelectedItemChanged
        Try
            ' The Double is converted to text using the current culture. For SelectedIndex 2, 1.5
            ' × 3 = 4.5, and if the culture writes "4.5", TextBox70_TextChanged then turns it into
            ' "4,5". A SelectedIndex of -1 gives "0".
            TextBox70.Text = 1.5 * (DomainUpDown1.SelectedIndex + 1)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lets through digits, comma, period and Backspace, and marks every other key as handled so it
    ''' never reaches the box. Control characters other than Backspace are blocked too.
    ''' </summary>
    Private Sub TextBox61_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox61.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," And e.KeyChar <> "." Then
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replacing '.' with ',' keeps the length unchanged, so the saved caret position is still
    ''' valid. Assigning Text raises this event again, but the second pass finds no '.', so the
    ''' recursion stops after one level and OCHIS runs twice.
    ''' </summary>
    Private Sub TextBox61_TextChanged(sender As Object, e As EventArgs) Handles TextBox61.TextChanged
        Try
            Dim pos As Integer = TextBox61.SelectionStart
            If TextBox61.Text.Contains(".") Then
                TextBox61.Text = TextBox61.Text.Replace(".", ",")
                TextBox61.SelectionStart = pos
            End If
        Catch ex As Exception
        End Try

        Try
            OCHIS()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox61, applied to TextBox70.
    ''' </summary>
    Private Sub TextBox70_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox70.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," And e.KeyChar <> "." Then
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Normalises '.' to ',' for text from any source, including values written by DomainUpDown1
    ''' and ComboBox35, then hides the labels through OCHIS.
    ''' </summary>
    Private Sub TextBox70_TextChanged(sender As Object, e As EventArgs) Handles TextBox70.TextChanged
        Try
            Dim pos As Integer = TextBox70.SelectionStart
            If TextBox70.Text.Contains(".") Then
                TextBox70.Text = TextBox70.Text.Replace(".", ",")
                TextBox70.SelectionStart = pos
            End If
        Catch ex As Exception
        End Try

        Try
            OCHIS()
        Catch ex As Exception
        End Try
    End Sub

End Class

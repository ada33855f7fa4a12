' Handles input on a specification-entry form. Keypress filters limit several text boxes to
' digits, and some also to a comma. A length value and a complexity choice produce two derived
' counts. Each change to those inputs discards previously built grids and resets the module-level
' values PRAZDELV, PRAZDELVgot and PSORTV2, so results computed from old inputs are not left on
' screen. Switching tabs shows or hides a fixed set of toolbar items for each tab.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes this form instance along with the event arguments to
    ''' Двойники.ToolStripMenuItem15_Click, so that handler acts on this form rather than on a
    ''' default instance.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        Двойники.ToolStripMenuItem15_Click(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Only digits and backspace (Chr(8)) get through. Any other key is swallowed by setting
    ''' Handled, so the box never receives it.
    ''' </summary>
    Private Sub TextBox104_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox104.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox105_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox105.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A comma is also let through here because TextBox101 is read as a decimal number in the
    ''' current culture. A period is still blocked.
    ''' </summary>
    Private Sub TextBox101_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox101.KeyPress
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> "," Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox102_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox102.KeyPress
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> "," Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts both a comma and a period. TextBox106_TextChanged then converts each period to a
    ''' comma.
    ''' </summary>
    Private Sub TextBox106_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' R is TextBox101 divided by 1000 and rounded. "Простая" gives 2R and R, "Средняя" gives 3R
    ''' and R, and "Сложная" gives 5R and 2R. Math.Round rounds halves to even, so 2500 gives 2.5,
    ''' which becomes 2, and "Простая" then writes 4 and 2. 3500 gives 4. Empty or non-numeric text
    ''' fails the implicit string-to-number conversion. The catch then leaves both derived boxes
    ''' unchanged.
    ''' </summary>
    Private Sub ComboBox103_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox103.SelectedIndexChanged
        Try
            If ComboBox103.Text = "Простая" Then
                TextBox104.Text = 2 * System.Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = System.Math.Round(TextBox101.Text / 1000)
            End If
            If ComboBox103.Text = "Средняя" Then
                TextBox104.Text = 3 * System.Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = System.Math.Round(TextBox101.Text / 1000)
            End If
            If ComboBox103.Text = "Сложная" Then
                TextBox104.Text = 5 * System.Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = 2 * System.Math.Round(TextBox101.Text / 1000)
            End If
        Catch ex As Exception
        End Try
        ' This block runs even when the calculation above failed or no complexity matched. It
        ' clears the four result grids, restores the three captions to their default titles and
        ' drops the toolbar and DataGridView2 selection, so nothing built from earlier inputs
        ' remains.
        Try
            DataGridView4.Rows.Clear()
            DataGridView60.Rows.Clear()
            DataGridView40.Rows.Clear()
            DataGridView400.Rows.Clear()
            TextBox22.Text = "Спецификация"
            TextBox220.Text = "Дополнительное оборудование"
            TextBox7.Text = "Ведомость объёмов работ"
            ToolStripLabel3.Text = ""
            ToolStripComboBox2.Text = Nothing
            DataGridView2.CurrentCell = Nothing
            DataGridView2.ClearSelection()
            ' The inner block empties PRAZDELV and PRAZDELVgot and sets PSORTV2 back to "0". It
            ' hides DataGridView5, DataGridView500 and DataGridView330 only if they held rows, so
            ' an already empty grid keeps its current visibility.
            Try
                PRAZDELV = ""
                PRAZDELVgot = ""
                PSORTV2 = "0"
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False
                End If
                If DataGridView500.RowCount <> 0 Then
                    DataGridView500.Rows.Clear()
                    DataGridView500.Visible = False
                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The same calculation and reset as on a complexity change, but it runs on every keystroke.
    ''' Typing "2500" therefore recomputes and clears four times, and the intermediate values 2, 25
    ''' and 250 each round to 0 thousands.
    ''' </summary>
    Private Sub TextBox101_TextChanged(sender As Object, e As EventArgs) Handles TextBox101.TextChanged
        Try
            If ComboBox103.Text = "Простая" Then
                TextBox104.Text = 2 * System.Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = System.Math.Round(TextBox101.Text / 1000)
            End If
            If ComboBox103.Text = "Средняя" Then
                TextBox104.Text = 3 * System.Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = System.Math.Round(TextBox101.Text / 1000)
            End If
            If ComboBox103.Text = "Сложная" Then
                TextBox104.Text = 5 * System.Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = 2 * System.Math.Round(TextBox101.Text / 1000)
            End If
        Catch ex As Exception
        End Try
        Try
            DataGridView4.Rows.Clear()
            DataGridView60.Rows.Clear()
            DataGridView40.Rows.Clear()
            DataGridView400.Rows.Clear()
            TextBox22.Text = "Спецификация"
            TextBox220.Text = "Дополнительное оборудование"
            TextBox7.Text = "Ведомость объёмов работ"
            ToolStripLabel3.Text = ""
            ToolStripComboBox2.Text = Nothing
            DataGridView2.CurrentCell = Nothing
            DataGridView2.ClearSelection()
            Try
                PRAZDELV = ""
                PRAZDELVgot = ""
                PSORTV2 = "0"
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False
                End If
                If DataGridView500.RowCount <> 0 Then
                    DataGridView500.Rows.Clear()
                    DataGridView500.Visible = False
                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Normalises the decimal separator to a comma so the value matches the comma-based input used
    ''' elsewhere on the form. If the assignment raises TextChanged again, the nested run finds no
    ''' period left and leaves the text unchanged.
    ''' </summary>
    Private Sub TextBox106_TextChanged(sender As Object, e As EventArgs) Handles TextBox106.TextChanged
        Try
            Dim pos As Integer = TextBox106.SelectionStart
            TextBox106.Text = TextBox106.Text.Replace(".", ",")
            ' Assigning Text moves the caret to the start. This puts it back where it was so typing
            ' continues in place.
            TextBox106.SelectionStart = pos
            ' Focus is reapplied so the caret restored above stays active in this box.
            TextBox106.Focus()
            ' This handler resets only the module-level values and the three side grids. It leaves
            ' DataGridView4, DataGridView60, DataGridView40, DataGridView400 and the captions
            ' untouched, unlike the TextBox101 and ComboBox103 handlers.
            Try
                PRAZDELV = ""
                PRAZDELVgot = ""
                PSORTV2 = "0"
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False
                End If
                If DataGridView500.RowCount <> 0 Then
                    DataGridView500.Rows.Clear()
                    DataGridView500.Visible = False
                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on SelectedIndexChanged. Tab 1 shows all nine listed toolbar items and tab 0 hides all
    ''' of them. Tab 2 shows only ToolStripButton10, ToolStripButton11 and ToolStripSeparator4. Any
    ''' other index changes nothing, so the items keep the visibility set for the previously
    ''' selected tab.
    ''' </summary>
    Private Sub TabControl1_TabIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedIndex = 1 Then
                ToolStripButton17.Visible = True
                ToolStripButton10.Visible = True
                ToolStripButton11.Visible = True
                ToolStripSeparator7.Visible = True
                ToolStripSeparator4.Visible = True
                ToolStripSeparator13.Visible = True
                ToolStripButton31.Visible = True
                ToolStripSeparator26.Visible = True
                ToolStripButton44.Visible = True
            End If
            If TabControl1.SelectedIndex = 0 Then
                ToolStripButton17.Visible = False
                ToolStripButton10.Visible = False
                ToolStripButton11.Visible = False
                ToolStripSeparator7.Visible = False
                ToolStripSeparator4.Visible = False
                ToolStripSeparator13.Visible = False
                ToolStripButton31.Visible = False
                ToolStripSeparator26.Visible = False
                ToolStripButton44.Visible = False
            End If
            If TabControl1.SelectedIndex = 2 Then
                ToolStripButton17.Visible = False
                ToolStripButton10.Visible = True
                ToolStripButton11.Visible = True
                ToolStripSeparator7.Visible = False
                ToolStripSeparator4.Visible = True
                ToolStripSeparator13.Visible = False
                ToolStripButton31.Visible = False
                ToolStripSeparator26.Visible = False
                ToolStripButton44.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

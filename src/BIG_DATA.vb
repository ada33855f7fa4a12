''' <summary>Host of BIG_DATA__Буфер: Ctrl+V in DataGridView100 takes the clipboard text (BufObmen) and opens the mapping window, which fills DataGridView100 (43 columns).</summary>
Public Class BIG_DATA
    Inherits System.Windows.Forms.Form

    Public BufObmen As String
    Friend WithEvents DataGridView100 As DataGridView
    ''' <summary>
    ''' Each Tag lists the DataGridView100 column indices that its item switches, separated by
    ''' commas; for example "34,35" switches the price column and its currency column together.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem36, ToolStripMenuItem37, ToolStripMenuItem40, ToolStripMenuItem41, ToolStripMenuItem42, ToolStripMenuItem45, ToolStripMenuItem46, ToolStripMenuItem53, ToolStripMenuItem54, ToolStripMenuItem55 As ToolStripMenuItem

    Public Sub New()
        ' The 43 columns have indices 0 to 42, which covers every index used in the Tags and by
        ' the mapping window's fill. With AllowUserToAddRows off, RowCount - 1 is the last real
        ' row and not the new-row placeholder.
        DataGridView100 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ColumnCount = 43}
        ToolStripMenuItem36 = New ToolStripMenuItem("Описание") With {.Tag = "4"}
        ToolStripMenuItem37 = New ToolStripMenuItem("Артикул") With {.Tag = "5"}
        ToolStripMenuItem40 = New ToolStripMenuItem("Напряжение, кВ") With {.Tag = "7"}
        ToolStripMenuItem41 = New ToolStripMenuItem("ГОСТ") With {.Tag = "8"}
        ToolStripMenuItem42 = New ToolStripMenuItem("Розничная цена") With {.Tag = "34,35"}
        ToolStripMenuItem45 = New ToolStripMenuItem("Масса, г") With {.Tag = "36"}
        ToolStripMenuItem46 = New ToolStripMenuItem("Сечение жилы, мм2") With {.Tag = "37"}
        ToolStripMenuItem53 = New ToolStripMenuItem("Минимальная партия закупки, шт.") With {.Tag = "32"}
        ToolStripMenuItem54 = New ToolStripMenuItem("Максимальная партия закупки, шт.") With {.Tag = "33"}
        ToolStripMenuItem55 = New ToolStripMenuItem("Условия поставки, FOB") With {.Tag = "38,39,40"}
        Dim m As New ToolStripMenuItem("Столбцы")
        m.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem36, ToolStripMenuItem37, ToolStripMenuItem40, ToolStripMenuItem41, ToolStripMenuItem42, ToolStripMenuItem45, ToolStripMenuItem46, ToolStripMenuItem53, ToolStripMenuItem54, ToolStripMenuItem55})
        Dim ms As New MenuStrip()
        ms.Items.Add(m)
        Me.Controls.AddRange(New Control() {DataGridView100, ms})
        Me.ClientSize = New Size(900, 500)
        Me.Text = "BIG DATA"
    End Sub

    Private Sub Столбец_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click, ToolStripMenuItem37.Click, ToolStripMenuItem40.Click, ToolStripMenuItem41.Click, ToolStripMenuItem42.Click, ToolStripMenuItem45.Click, ToolStripMenuItem46.Click, ToolStripMenuItem53.Click, ToolStripMenuItem54.Click, ToolStripMenuItem55.Click
        ' sender is an Object, so Checked and Tag are late-bound. The check is flipped first, and
        ' its new state is then applied to every listed column, so clicking item 55 while it is
        ' unchecked shows columns 38, 39 and 40.
        sender.Checked = Not sender.Checked
        For Each c In sender.Tag.ToString.Split(",")
            DataGridView100.Columns(CInt(c)).Visible = sender.Checked
        Next
    End Sub

    Private Sub DataGridView100_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView100.KeyDown
        If e.Control And e.KeyCode = Keys.V Then
            ' The text is stored before Show because the mapping window's Load reads BufObmen at
            ' once, and its Apply button reads it again. If the clipboard holds no text, GetText
            ' returns an empty string, which gives one empty mapping row.
            BufObmen = Clipboard.GetText()
            ' Passing Me makes this form the owner of the mapping window.
            BIG_DATA__Буфер.Show(Me)
        End If
    End Sub
End Class

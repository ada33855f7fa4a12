''' <summary>Информационно-удостоверяющий лист: выбранные файлы с датой, размером и контрольной суммой MD5.</summary>
Public Class ИУЛ
    Inherits Form
    Friend WithEvents ToolStrip1 As New ToolStrip
    Friend WithEvents ToolStripButton1 As New ToolStripButton("Выбрать файлы")
    ''' <summary>
    ''' The grid has four read-only columns and no new-row line; ДобавитьФайлы is the only code that
    ''' fills it.
    ''' </summary>
    Friend WithEvents DataGridView1 As New DataGridView With {.Dock = DockStyle.Fill, .ColumnCount = 4, .AllowUserToAddRows = False, .ReadOnly = True, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}

    Public Sub New()
        ToolStrip1.Items.Add(ToolStripButton1)
        DataGridView1.Columns(0).HeaderText = "Имя файла"
        DataGridView1.Columns(1).HeaderText = "Дата и время изменения"
        DataGridView1.Columns(2).HeaderText = "Размер, байт"
        DataGridView1.Columns(3).HeaderText = "Контрольная сумма MD5"
        Controls.Add(DataGridView1) : Controls.Add(ToolStrip1)
        ClientSize = New Size(760, 400) : TopMost = True : Text = "ИУЛ"
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim fd As New OpenFileDialog With {.Multiselect = True}
        If fd.ShowDialog() = DialogResult.OK Then ДобавитьФайлы(fd.FileNames)
    End Sub

    Friend Sub ДобавитьФайлы(files As String())
        ' Clearing the rows first means each selection replaces the list rather than adding to it.
        DataGridView1.RowCount = 0
        For Each f In files
            Dim fi As New IO.FileInfo(f)
            ' Each file gets a new MD5 instance and read stream, and Using disposes both even if
            ' reading throws. Such an error leaves earlier rows in place and skips the remaining
            ' files.
            Using md5 = Security.Cryptography.MD5.Create(), st = fi.OpenRead()
                ' ToString writes the 16 hash bytes as dash-separated hex pairs; removing the
                ' dashes leaves 32 hex characters.
                DataGridView1.Rows.Add(fi.Name, fi.LastWriteTime.ToString("dd.MM.yyyy HH:mm"), fi.Length, BitConverter.ToString(md5.ComputeHash(st)).Replace("-", ""))
            End Using
        Next
    End Sub
End Class

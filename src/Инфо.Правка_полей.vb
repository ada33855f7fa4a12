' Handles edits on a form. One menu item loads an image file into PictureBox1, stores its path in
' kartinka and sets FOTO to 1. Two other menu items add a row to DataGridView1 or remove the row
' at index stroka. Edits in DataGridView2 are checked against fixed value lists in column 1 of
' rows 8 and 6; a rejected value is cleared and an error box is shown. Every handler swallows
' exceptions, so any failure ends the handler without notice.
Partial Public Class Инфо
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the last image chosen in the file dialog; it is assigned only after the image has
    ''' loaded into PictureBox1.
    ''' </summary>
    Public kartinka As String
    ''' <summary>
    ''' Row index of DataGridView1 that ToolStripMenuItem3 removes; an out-of-range value throws
    ''' there and is swallowed.
    ''' </summary>
    Public stroka As Integer
    ''' <summary>
    ''' Set to 1 once a picture has been loaded by ToolStripMenuItem1.
    ''' </summary>
    Public FOTO As Integer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView

    Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Try

            Dim fileDialog As New OpenFileDialog
            With fileDialog
                ' With multiselect off, FileNames(0) is the only selected file.
                .Multiselect = False
                .Filter = "Файлы изображения|*.jpg;*.gif;*.png;*.bmp;"
            End With

            If fileDialog.ShowDialog = DialogResult.OK Then


                ' The image loads before kartinka and FOTO change, so an unreadable file throws
                ' first and leaves both as they were.
                ReplacePicture(PictureBox1, Image.FromFile(fileDialog.FileNames(0)))
                kartinka = fileDialog.FileNames(0)
                FOTO = 1
            End If

        Catch ex As Exception
        End Try
    End Sub


    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Try
            DataGridView1.Rows.Add()
            ' Focus moves to the first cell of the last row, and that cell is then made editable.
            DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0)
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).ReadOnly = False

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Try
            DataGridView1.Rows.RemoveAt(stroka)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub DataGridView2_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        Try
            ' Validation is skipped entirely while Каталог.DGV has the same Name as
            ' Каталог.DataGridView4.
            If Каталог.DGV.Name = Каталог.DataGridView4.Name Then Exit Sub
            Try
                ' Checks the current row's index, not e.RowIndex.
                If DataGridView2.CurrentRow.Index = 8 Then
                    ' Column 1 of row 8 accepts only "шт.", "м", "кг" or empty. Clearing to ""
                    ' leaves a value that this same check accepts.
                    If DataGridView2.Rows(8).Cells(1).Value <> "шт." And DataGridView2.Rows(8).Cells(1).Value <> "м" And DataGridView2.Rows(8).Cells(1).Value <> "кг" And DataGridView2.Rows(8).Cells(1).Value <> "" Then
                        DataGridView2.Rows(8).Cells(1).Value = ""
                        MsgBox("Выбери из значений: шт., кг, м!!!", +MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End If
                End If

                If DataGridView2.CurrentRow.Index = 6 Then
                    ' Dots become commas first, so "0.4" matches the listed "0,4". A cell with no
                    ' value makes ToString throw, and the inner Catch ends the handler.
                    DataGridView2.Rows(6).Cells(1).Value = DataGridView2.Rows(6).Cells(1).Value.ToString.Replace(".", ",")
                    If DataGridView2.Rows(6).Cells(1).Value.ToString.Contains("-") Then
                        Dim MainString As String = DataGridView2.Rows(6).Cells(1).Value.ToString
                        ' "6-10" splits into "6" and "10", both listed, so it stays. "5-10" is
                        ' cleared because "5" is not listed. "6-" gives "6" and "", and empty is
                        ' allowed.
                        Dim SubString() As String = MainString.Split("-"c)
                        ' And binds tighter than Or, so the value is cleared when either side is
                        ' off the list, or when there are more than two parts.
                        If SubString.Length > 2 Or SubString(0) <> "0,4" And SubString(0) <> "1" And SubString(0) <> "6" And SubString(0) <> "10" And SubString(0) <> "20" And SubString(0) <> "35" And SubString(0) <> "110" And SubString(0) <> "220" And SubString(0) <> "" Or SubString(1) <> "0,4" And SubString(1) <> "1" And SubString(1) <> "6" And SubString(1) <> "10" And SubString(1) <> "20" And SubString(1) <> "35" And SubString(1) <> "110" And SubString(1) <> "220" And SubString(1) <> "" Then
                            DataGridView2.Rows(6).Cells(1).Value = ""
                            MsgBox("Выбери из значений: 0,4, 1, 6, 10, 20, 35, 110, 220 интервал через ""-"" !!!", +MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End If


                    Else
                        ' Without a dash, the whole value must be one listed level or empty.
                        If DataGridView2.Rows(6).Cells(1).Value <> "0,4" And DataGridView2.Rows(6).Cells(1).Value <> "1" And DataGridView2.Rows(6).Cells(1).Value <> "6" And DataGridView2.Rows(6).Cells(1).Value <> "10" And DataGridView2.Rows(6).Cells(1).Value <> "20" And DataGridView2.Rows(6).Cells(1).Value <> "35" And DataGridView2.Rows(6).Cells(1).Value <> "110" And DataGridView2.Rows(6).Cells(1).Value <> "220" And DataGridView2.Rows(6).Cells(1).Value <> "" Then
                            DataGridView2.Rows(6).Cells(1).Value = ""
                            MsgBox("Выбери из значений: 0,4, 1, 6, 10, 20, 35, 110, 220 интервал через ""-"" !!!", +MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End If


                    End If
                End If

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class

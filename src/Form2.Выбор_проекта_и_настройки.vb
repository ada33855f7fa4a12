' Handles two kinds of actions on Form2: several drop-down menus copy the clicked subitem's text
' into ComboBox100, and a toolbar button prepares and opens the settings dialog Form2_Настройки.
' The button handler fills the dialog's category grid from PKATEGORIA and sets its three sort
' combo boxes from PSORT1 to PSORT3. It then fills the section grid. Sections are collected by
' scanning DataGridView2 and DataGridView10K, and they are kept in the shared strings PRAZDEL and
' PRAZDELgot as "^"-joined lists. While PRAZDEL is non-empty, later clicks rebuild the section
' grid from those two strings and do not rescan, so the rows reflect the data as it was at the
' scan until PRAZDEL is set back to an empty string.
Imports System.Data.Odbc
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Xml.XPath
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports DataTable = System.Data.DataTable
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox

    ''' <summary>
    ''' Each drop-down handler from here through ToolStripMenuItem530 does the same job for its own
    ''' menu: the text of the clicked subitem becomes the text of ComboBox100, and nothing else on
    ''' the form is changed.
    ''' </summary>
    Private Sub ToolStripMenuItem300_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem300.DropDownItemClicked
        ' The empty Catch swallows any exception, so a failed assignment leaves ComboBox100 as it
        ' was and shows the user nothing.
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ToolStripMenuItem310_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem310.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem320_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem320.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem330_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem330.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem340_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem340.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem350_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem350.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem360_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem360.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem370_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem370.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem380_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem380.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem390_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem390.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem400_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem400.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem410_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem410.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem420_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem420.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem490_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem490.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem500_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem500.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem520_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem520.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem530_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMenuItem530.DropDownItemClicked
        Try
            Me.ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the settings dialog Form2_Настройки from the saved fields and this form's grids, then
    ''' shows it modally. Any exception ends the handler with a message box, and then the
    ''' dialog is not shown.
    ''' </summary>
    Private Sub ToolStripButton62_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton62.Click
        Try
            ' Both grids are emptied first so that the rows added below start at index 0, which
            ' the Item(column, i) writes and the placeholder write at row 0 depend on.
            Form2_Настройки.DataGridView1.RowCount = 0
            Form2_Настройки.DataGridView2.RowCount = 0
            ' Each "^"-separated part becomes one numbered row, e.g. "A^B" gives rows ("1", "A")
            ' and ("2", "B"); an empty PKATEGORIA still splits into one empty part, so one row
            ' with a blank name is added.
            Dim strkat As String() = PKATEGORIA.Split("^")
            For i = 0 To strkat.Length - 1
                Form2_Настройки.DataGridView2.Rows.Add()
                Form2_Настройки.DataGridView2.Item(0, i).Value = CStr(i + 1)
                Form2_Настройки.DataGridView2.Item(1, i).Value = strkat(i)
            Next
            ' Only the exact value "1" selects the second entry (index 1); any other value,
            ' including empty, selects index 0. PSORT1 drives ToolStripComboBox3, PSORT2 drives
            ' ToolStripComboBox1 and PSORT3 drives ToolStripComboBox2.
            If PSORT1 = "1" Then
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 0
            End If
            If PSORT2 = "1" Then
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 0
            End If
            If PSORT3 = "1" Then
                Form2_Настройки.ToolStripComboBox2.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox2.SelectedIndex = 0
            End If
            ' Clearing the current cell takes each grid out of edit mode, so text still being
            ' typed in a cell is committed before the scans below read the cell values.
            Me.DataGridView2.CurrentCell = Nothing
            Me.DataGridView10K.CurrentCell = Nothing
            ' An empty PRAZDEL means no section list has been built yet, so the grids are scanned;
            ' otherwise the stored lists are replayed in the Else branch.
            If PRAZDEL = "" Then
                ' Both lists start with one entry, the placeholder name in PRAZDEL and an empty
                ' string in PRAZDELgot, matching row 0 below, whose third column is left empty;
                ' every later append adds one part to each list, keeping them the same length.
                PRAZDEL = "!Раздел отсутствует"
                PRAZDELgot = ""
                Form2_Настройки.DataGridView1.Rows.Add()
                Form2_Настройки.DataGridView1.Item(0, 0).Value = "1"
                Form2_Настройки.DataGridView1.Item(1, 0).Value = "!Раздел отсутствует"
                Form2_Настройки.DataGridView1.Item(2, 0).Value = ""
                ' First scan: for each row of DataGridView2 whose column 2 is neither "0" nor
                ' empty, column 7 holds "*"-separated section names.
                For j = 0 To Me.DataGridView2.Rows.Count - 1
                    ' With late-bound comparison a Nothing cell compares equal to "", so a cell
                    ' that was never filled is skipped the same way as an empty one.
                    If Me.DataGridView2.Item(2, j).Value <> "0" And Me.DataGridView2.Item(2, j).Value <> "" Then
                        '==========================================================================================================
                        If Me.DataGridView2.Item(7, j).Value <> "" And Me.DataGridView2.Item(7, j).Value <> "0" Then
                            ' For example, "A*B*A" adds rows 2 "A" and 3 "B"; the second "A" is
                            ' already present and empty parts from "A**B" are skipped.
                            Dim stt As String() = Me.DataGridView2.Item(7, j).Value.ToString.Split("*")
                            For ty = 0 To stt.Length - 1
                                If stt(ty) <> "" Then
                                    Dim razdelEst As Integer = 0
                                    ' Duplicate check: a name is added only if no existing row,
                                    ' the placeholder included, has it in column 1, so each
                                    ' section appears once however many data rows mention it.
                                    For hh = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                        If Form2_Настройки.DataGridView1.Item(1, hh).Value = stt(ty) Then
                                            razdelEst = 1
                                            Exit For
                                        End If
                                    Next
                                    If razdelEst = 0 Then
                                        Form2_Настройки.DataGridView1.Rows.Add()
                                        ' Numbering uses RowCount after the add, so the new row's
                                        ' number equals its position counted from 1 and numbering
                                        ' stays gapless.
                                        Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                        Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = stt(ty)
                                        Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = stt(ty)
                                        ' Columns 1 and 2 get the same text, and PRAZDEL and
                                        ' PRAZDELgot get the same part, so the restore branch can
                                        ' rebuild both columns.
                                        PRAZDEL = PRAZDEL & "^" & stt(ty)
                                        PRAZDELgot = PRAZDELgot & "^" & stt(ty)
                                    End If
                                End If
                            Next
                        End If

                        '==========================================================================================================
                    End If
                Next
                ' Second scan: column 6 of the same qualifying DataGridView2 rows holds lines
                ' separated by "#", records within a line by "^", and fields within a record by
                ' "*".
                For j = 0 To Me.DataGridView2.Rows.Count - 1
                    If Me.DataGridView2.Item(2, j).Value <> "0" And Me.DataGridView2.Item(2, j).Value <> "" Then
                        '==========================================================================================================
                        If Me.DataGridView2.Item(6, j).Value <> "" And Me.DataGridView2.Item(6, j).Value <> "0" Then
                            Dim ptext As String
                            Dim strall As String()
                            Dim stre As String()
                            ptext = ""
                            strall = Me.DataGridView2.Item(6, j).Value.ToString.Split("#")
                            For k = 0 To strall.Length - 1
                                stre = strall(k).Split("^")
                                For n = 0 To stre.Length - 1
                                    Dim polya As String() = stre(n).Split("*")
                                    ' A record needs at least two fields, because field 1 supplies
                                    ' the name; a record without a "*" is ignored, and so is one
                                    ' whose field 0 is "0" or empty.
                                    If polya.Length > 1 Then
                                        If polya(0) <> "0" And polya(0) <> "" Then
                                            ' Because & binds more loosely than +, k + 1 is
                                            ' computed first, so for k = 0 the suffix reads "линия
                                            ' №1". The same name on different lines therefore
                                            ' yields separate sections.
                                            ptext = polya(1) & " - линия №" & k + 1
                                            Dim razdelEst As Integer = 0
                                            For et = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                                If Form2_Настройки.DataGridView1.Item(1, et).Value = ptext Then
                                                    razdelEst = 1
                                                    Exit For
                                                End If
                                            Next
                                            If razdelEst = 0 Then
                                                Form2_Настройки.DataGridView1.Rows.Add()
                                                Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                                Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = ptext
                                                Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = ptext
                                                PRAZDEL = PRAZDEL & "^" & ptext
                                                PRAZDELgot = PRAZDELgot & "^" & ptext
                                            End If
                                        End If
                                    End If
                                Next

                            Next
                        End If

                        '==========================================================================================================
                    End If
                Next
                ' Third scan: rows of DataGridView10K whose column 4 is neither "0" nor empty and
                ' whose column 5 holds "^"-separated records of "*"-separated fields.
                For g = 0 To Me.DataGridView10K.Rows.Count - 1
                    If Me.DataGridView10K.Item(4, g).Value <> "0" And Me.DataGridView10K.Item(4, g).Value <> "" Then
                        ' Comparing with Nothing under late binding treats Nothing like an empty
                        ' value, so this test excludes the same cells as the empty-string test
                        ' after it.
                        If Me.DataGridView10K.Item(5, g).Value <> Nothing And Me.DataGridView10K.Item(5, g).Value <> "" Then
                            ' Column 1 picks the record layout: for "Закрытый переход" the section
                            ' name is field 6 and field 7 is tested against "Кабель"; for any
                            ' other value the name is field 9 and field 8 is tested. In both
                            ' layouts field 1 must be exactly "1".
                            If Me.DataGridView10K.Item(1, g).Value = "Закрытый переход" Then
                                Dim strall As String()
                                Dim strurovslovnew As String()
                                strall = Me.DataGridView10K.Item(5, g).Value.ToString.Split("^")
                                For fg = 0 To strall.Length - 1
                                    strurovslovnew = strall(fg).Split("*")
                                    ' A record with fewer than 8 fields is skipped, so the
                                    ' handler goes on and PRAZDEL is built from all the other
                                    ' records before the next click takes the restore
                                    ' branch.
                                    If strurovslovnew.Length > 7 AndAlso (strurovslovnew(6) <> "" And strurovslovnew(1) = "1" And strurovslovnew(7) <> "Кабель") Then
                                        Dim razdelEst As Integer = 0
                                        For et = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                            If Form2_Настройки.DataGridView1.Item(1, et).Value = strurovslovnew(6) Then
                                                razdelEst = 1
                                                Exit For
                                            End If
                                        Next
                                        If razdelEst = 0 Then
                                            Form2_Настройки.DataGridView1.Rows.Add()
                                            Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                            Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = strurovslovnew(6)
                                            Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = strurovslovnew(6)
                                            PRAZDEL = PRAZDEL & "^" & strurovslovnew(6)
                                            PRAZDELgot = PRAZDELgot & "^" & strurovslovnew(6)
                                        End If
                                    End If
                                Next
                            Else
                                Dim strall As String()
                                Dim strurovslovnew As String()
                                strall = Me.DataGridView10K.Item(5, g).Value.ToString.Split("^")
                                For fg = 0 To strall.Length - 1
                                    strurovslovnew = strall(fg).Split("*")
                                    ' Records of other crossing types need at least 10 fields.
                                    ' Records with fewer fields are skipped in the same way as above.
                                    If strurovslovnew.Length > 9 AndAlso (strurovslovnew(9) <> "" And strurovslovnew(1) = "1" And strurovslovnew(8) <> "Кабель") Then
                                        Dim razdelEst As Integer = 0
                                        For et = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                            If Form2_Настройки.DataGridView1.Item(1, et).Value = strurovslovnew(9) Then
                                                razdelEst = 1
                                                Exit For
                                            End If
                                        Next
                                        If razdelEst = 0 Then
                                            Form2_Настройки.DataGridView1.Rows.Add()
                                            Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                            Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = strurovslovnew(9)
                                            Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = strurovslovnew(9)
                                            PRAZDEL = PRAZDEL & "^" & strurovslovnew(9)
                                            PRAZDELgot = PRAZDELgot & "^" & strurovslovnew(9)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next
            Else
                ' Both strings must split into the same number of parts, because razdelyGot is read at
                ' every index of stre. The build branch keeps them in step, and this restores the
                ' dialog grid without rescanning the data.
                Dim stre As String() = PRAZDEL.Split("^")
                Dim razdelyGot As String() = PRAZDELgot.Split("^")
                ' Rows are numbered from the index, so the replayed grid gets the same gapless
                ' numbering the build branch produced, with the placeholder again as row 1.
                For i2 = 0 To stre.Length - 1
                    Form2_Настройки.DataGridView1.Rows.Add()
                    Form2_Настройки.DataGridView1.Item(0, i2).Value = CStr(i2 + 1)
                    Form2_Настройки.DataGridView1.Item(1, i2).Value = stre(i2)
                    Form2_Настройки.DataGridView1.Item(2, i2).Value = razdelyGot(i2)
                Next
            End If
            ' VID is set on the dialog before it is shown, so the value is in place for the whole
            ' time the dialog is open.
            Form2_Настройки.VID = 3
            ' ShowDialog(Me) makes this form the owner and blocks until the dialog closes. PRAZDEL
            ' is non-empty from this point on, so the next click takes the restore branch.
            Form2_Настройки.ShowDialog(Me)
        Catch ex As Exception
            ' Every step shares one Try, so an exception partway through shows its message and
            ' leaves the dialog grids, and PRAZDEL and PRAZDELgot, holding whatever had been added
            ' before the failure.
            MsgBox(ex.Message)

        End Try

    End Sub
End Class

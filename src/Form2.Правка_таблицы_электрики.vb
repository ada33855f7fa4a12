' Keeps an electrical table grid and its backing three-dimensional array Tablica in step as the
' user edits cells. One CellValueChanged handler works on the current cell in fixed stages. It
' colours the row by whether column 1 holds a value, and mirrors the new value into Tablica at
' (row within section, section, column). When column 4 changes, it fills wire properties from a
' table in Form1's dataset. Last, it blanks the calculated columns and resets Button1. The shared
' flag koff is 1 around programmatic cell writes, and chep picks between one section shown alone
' and all sections stacked in blocks of kol rows.
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Printing

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

 
    '''/////////////////////////////////ВСПОМОГАТЕЛЬНЫЕ ПРОЦЕДУРЫ ДЛЯ DATAGRIDVIEW////////////////////////////////////
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ' The whole handler runs only while koff is 0. Code that writes cells sets koff to 1
        ' first, so its own writes raise CellValueChanged without re-entering this logic, and
        ' resets it to 0 afterwards. The handler reads DataGridView1.CurrentCell rather than e, so
        ' it acts on the cell that has focus.
        If koff = 0 Then
            Try
                ' Stage 1 handles column 1. A non-empty value paints the whole row light green. An
                ' empty or Nothing value paints it white and clears column 2, so column 2 never
                ' keeps a value without column 1.
                If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                    If DataGridView1.CurrentCell.Value Is Nothing = False Then
                        If DataGridView1.CurrentCell.Value.ToString <> "" Then
                            DataGridView1.CurrentCell.Style.BackColor = Color.FromArgb(192, 255, 192)
                            Try
                                ' Columns 0 and 2 to 18 are recoloured one by one. The surrounding
                                ' Try swallows an out-of-range error, so a grid with fewer columns
                                ' simply stops recolouring at the first missing one.
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Style.BackColor = Color.FromArgb(192, 255, 192)
                                ' Column 4 turns red when its wire name has no match in the wire
                                ' table, in the column 4 stage below. Skipping red cells here
                                ' keeps that mark visible whatever happens to column 1.
                                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor <> Color.Red Then
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(8).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(16).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(18).Style.BackColor = Color.FromArgb(192, 255, 192)
                            Catch ex As Exception
                            End Try
                            ' With CheckBox1 ticked, filling column 1 also copies TextBox13.Text
                            ' into column 2 of the same row. koff is still 0 here, so this write
                            ' raises the handler again for the same current cell.
                            If CheckBox1.Checked = True Then DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value = TextBox13.Text
                        Else
                            ' Column 1 was cleared to an empty string, so the row goes back to
                            ' white and column 2 is emptied. The handling matches the Nothing case
                            ' further down.
                            DataGridView1.CurrentCell.Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value = ""
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Style.BackColor = Color.White
                            If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor <> Color.Red Then
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.White
                            End If
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(8).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(11).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(12).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(13).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(14).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(16).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(18).Style.BackColor = Color.White
                            ' koff is raised before the "---" writes so they do not trigger the
                            ' handler, and it is dropped again in both the normal path and the
                            ' Catch.
                            Try
                                koff = 1
                                ' The row-type marker is always read from section 0, column 14 of
                                ' Tablica. In "Все" mode the grid row is folded into a row within
                                ' its section with Mod kol. For example, with kol = 10, grid row
                                ' 23 reads Tablica(3, 0, 14).
                                If Tablica(If(chep = "Все", DataGridView1.CurrentCell.RowIndex Mod kol, DataGridView1.CurrentCell.RowIndex), 0, 14) = "Ответвительная линия" Then
                                    ' For a row marked as "Ответвительная линия", clearing the
                                    ' power replaces the cable columns 3 to 7, 9 and 10 with "---"
                                    ' placeholders. Column 8 is left as it is.
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = "---"
                                End If
                                koff = 0
                            Catch ex As Exception
                                koff = 0
                            End Try

                        End If
                    Else
                        ' The column 1 value is Nothing, for example after a cell is cleared. The
                        ' reset is the same as the empty-string branch above.
                        DataGridView1.CurrentCell.Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value = ""
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Style.BackColor = Color.White
                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor <> Color.Red Then
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.White
                        End If
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(8).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(11).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(12).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(13).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(14).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(16).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(18).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value = ""
                        Try
                            koff = 1
                            If Tablica(If(chep = "Все", DataGridView1.CurrentCell.RowIndex Mod kol, DataGridView1.CurrentCell.RowIndex), 0, 14) = "Ответвительная линия" Then
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = "---"
                            End If
                            koff = 0
                        Catch ex As Exception
                            koff = 0
                        End Try

                    End If

                End If

            Catch ex As Exception
            End Try
            Try
                ' Stage 2 keeps column 2 tied to column 1. A value typed into column 2 while
                ' column 1 of that row is empty is wiped straight away, and a message asks for the
                ' power to be filled first.
                If DataGridView1.CurrentCell.ColumnIndex = 2 Then
                    If DataGridView1.CurrentCell.Value Is Nothing = False Then
                        If DataGridView1.CurrentCell.Value.ToString <> "" Then
                            If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = "" Then
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value = ""
                                MsgBox("Заполни сначало МОЩНОСТЬ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Stage 3 copies the edited value into Tablica. Nothing runs while ComboBox8 is blank.
            ' The loops treat ComboBox8 as holding one item per section plus one more, so there
            ' are ComboBox8.Items.Count - 1 sections.
            Try
                If ComboBox8.Text <> "" Then
                    If chep = "Все" Then
                        ' The first kk whose block end kol * kk lies past the current row gives
                        ' the section kk - 1. For example, with kol = 10 and grid row 23, kk = 1
                        ' and 2 fail and kk = 3 matches, so the value goes to Tablica(23 - 20, 2,
                        ' column) = Tablica(3, 2, column).
                        For kk = 1 To ComboBox8.Items.Count - 1
                            If DataGridView1.CurrentCell.RowIndex < kol * kk Then
                                Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), kk - 1, DataGridView1.CurrentCell.ColumnIndex) = DataGridView1.CurrentCell.Value
                                Try
                                    ' A Nothing value is stored as "" so later string comparisons
                                    ' on Tablica see an empty string.
                                    If DataGridView1.CurrentCell.Value = Nothing Then
                                        Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), kk - 1, DataGridView1.CurrentCell.ColumnIndex) = ""
                                    End If
                                Catch ex As Exception
                                End Try
                                Try
                                    ' Clearing the power in Tablica also clears the stored column
                                    ' 2 for that section. This matches the grid-side clearing done
                                    ' in stage 1.
                                    If DataGridView1.CurrentCell.ColumnIndex = 1 And DataGridView1.CurrentCell.Value = "" Then
                                        Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), kk - 1, 2) = ""
                                    End If
                                Catch ex As Exception
                                End Try
                                Try
                                    ' For a branch-line row, only one section may carry power. If
                                    ' the power is filled, cable columns 3 to 7 and 9 to 10 are
                                    ' reloaded from section 0 of Tablica. Tablica columns 16 and
                                    ' 17 feed grid columns 9 and 10.
                                    If DataGridView1.CurrentCell.ColumnIndex = 1 And Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), 0, 14) = "Ответвительная линия" Then
                                        koff = 1
                                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value <> "" Then
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), 0, 3)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value = Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), 0, 4)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), 0, 5)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), 0, 6)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), 0, 7)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), 0, 16)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), 0, 17)
                                        End If
                                        koff = 0
                                        ' Every other section's copy of this row loses its power
                                        ' and column 2 in both Tablica and the grid. Those grid
                                        ' rows get "---" in the cable columns, and every non-red
                                        ' cell turns white. The other row sits at the same offset
                                        ' in block qq, i.e. rowWithinSection + kol * qq.
                                        For qq = 0 To ComboBox8.Items.Count - 2
                                            If kk - 1 <> qq Then
                                                Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), qq, 1) = ""
                                                Tablica(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)), qq, 2) = ""
                                                koff = 1
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(1).Value = ""
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(2).Value = ""
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(3).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(4).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(5).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(6).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(7).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(9).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(10).Value = "---"
                                                Try
                                                    For zz = 0 To DataGridView1.ColumnCount - 1
                                                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(zz).Style.BackColor <> Color.Red Then
                                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - (kol * (kk - 1)) + (kol * qq)).Cells(zz).Style.BackColor = Color.White
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                                ' koff is lowered only after the whole group of
                                                ' writes and recolours for that other row has
                                                ' finished, so none of them re-enters the handler.
                                                koff = 0
                                            End If
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Only the first matching block is written; later blocks lie
                                ' further down and would also satisfy the row test.
                                Exit For
                            End If
                        Next
                    Else
                        ' In single-section mode chep holds the section number as text and grid
                        ' rows map one-to-one to Tablica rows. For example, chep = "2" writes into
                        ' section index 1.
                        Tablica(DataGridView1.CurrentCell.RowIndex, CInt(chep) - 1, DataGridView1.CurrentCell.ColumnIndex) = DataGridView1.CurrentCell.Value
                        Try
                            If DataGridView1.CurrentCell.Value = Nothing Then
                                Tablica(DataGridView1.CurrentCell.RowIndex, CInt(chep) - 1, DataGridView1.CurrentCell.ColumnIndex) = ""
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            If DataGridView1.CurrentCell.ColumnIndex = 1 And DataGridView1.CurrentCell.Value = "" Then
                                Tablica(DataGridView1.CurrentCell.RowIndex, CInt(chep) - 1, 2) = ""
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' Same branch-line rule as in "Все" mode. Only the Tablica copies of
                            ' the other sections are cleared here, because their grid rows are not
                            ' on screen. The kept section is chosen by ComboBox8.SelectedIndex.
                            If DataGridView1.CurrentCell.ColumnIndex = 1 And Tablica(DataGridView1.CurrentCell.RowIndex, 0, 14) = "Ответвительная линия" Then
                                koff = 1
                                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value <> "" Then
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 3)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 4)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 5)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 6)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 7)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 16)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 17)
                                End If
                                koff = 0
                                For qq = 0 To ComboBox8.Items.Count - 2
                                    If ComboBox8.SelectedIndex <> qq Then
                                        Tablica(DataGridView1.CurrentCell.RowIndex, qq, 1) = ""
                                        Tablica(DataGridView1.CurrentCell.RowIndex, qq, 2) = ""
                                    End If
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Stage 4 runs when column 4, the wire name, changes. The value must equal item 1 and
            ' item 2 of a row in Form1's Провода_Ункомтех table joined by one space. The first
            ' such row wins, and koff stays 1 for the whole stage.
            Try
                koff = 1
                Dim provodNaiden = 0
                If DataGridView1.CurrentCell.ColumnIndex = 4 Then
                    If DataGridView1.CurrentCell.Value Is Nothing = False Then
                        Try
                            For zp As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(2).ToString = DataGridView1.CurrentCell.Value Then
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(12).ToString
                                    ' This is the same row and section mapping as the block loop
                                    ' above, computed directly. For example, with kol = 10, grid
                                    ' row 23 gives trow = 3 and tsec = 2. In single-section mode
                                    ' the grid row is used as it is, with section CInt(chep) - 1.
                                    Dim trow As Integer = If(chep = "Все", DataGridView1.CurrentCell.RowIndex Mod kol, DataGridView1.CurrentCell.RowIndex)
                                    Dim tsec As Integer = If(chep = "Все", DataGridView1.CurrentCell.RowIndex \ kol, CInt(chep) - 1)
                                    Tablica(trow, tsec, 5) = Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(12).ToString
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(13).ToString
                                    Tablica(trow, tsec, 6) = Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(13).ToString
                                    ' Grid and Tablica column numbers differ for some fields. Wire
                                    ' item 11 goes to grid column 15 but Tablica column 13, and
                                    ' items 25 and 26 go to grid columns 9 and 10 but Tablica
                                    ' columns 16 and 17.
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(11).ToString
                                    Tablica(trow, tsec, 13) = Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(11).ToString
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(25).ToString
                                    Tablica(trow, tsec, 16) = Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(25).ToString
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(26).ToString
                                    Tablica(trow, tsec, 17) = Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(26).ToString
                                    ' The correction factor defaults to 1. It is replaced by the
                                    ' second entry of the first poprkof row whose first entry
                                    ' equals ComboBox5.Text. Any error while scanning poprkof
                                    ' leaves kof at 1.
                                    Dim kof As Double = 1
                                    Try
                                        For i = 0 To poprkof.GetUpperBound(0)
                                            If ComboBox5.Text = poprkof(i, 0) Then
                                                kof = poprkof(i, 1)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    ' Wire item 14 has its dots turned into commas before CDbl, so
                                    ' it parses where the comma is the decimal separator. It is
                                    ' then scaled by kof and rounded to one decimal. For example,
                                    ' item 14 "25.5" with kof 0.8 gives 20.4.
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = Format(CDbl(Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(14).ToString.Replace(".", ",")) * kof, "0.0")
                                    Tablica(trow, tsec, 7) = Format(CDbl(Form1.Database1DataSet1.Провода_Ункомтех.Rows(zp).Item(14).ToString.Replace(".", ",")) * kof, "0.0")
                                    ' Column 4 turns green only when the row also has power in
                                    ' column 1. Otherwise it stays white, which matches the row
                                    ' colouring of stage 1.
                                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value <> "" Then
                                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    Else
                                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.White
                                    End If
                                    provodNaiden = 1
                                    Exit For
                                End If
                            Next
                            ' When no wire row matches, the derived grid cells are emptied and
                            ' column 4 turns red. The red mark is what the recolouring in stage 1
                            ' preserves. Tablica keeps its earlier values for these columns at
                            ' this point.
                            If provodNaiden = 0 Then
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = ""
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = ""
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = ""
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Value = ""
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = ""
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = ""
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.Red
                            End If
                        Catch ex As Exception
                        End Try

                    End If
                End If
                koff = 0
            Catch ex As Exception
            End Try
            ' Stage 5 runs after every handled edit. Button1 shows "РАСЧЕТ" on yellow, and results
            ' in columns 11 to 14, 16 and 17 are blanked. Red marks in columns 11 to 14 go back to
            ' green. koff is held at 1 so these writes do not re-enter the handler.
            Try
                koff = 1
                Button1.Text = "РАСЧЕТ"
                Button1.BackColor = Color.Yellow
                If ComboBox8.Text = "Все" Then
                    ' In "Все" mode each block of kol rows is walked. Row 0 of every block (i = 0)
                    ' is left untouched. For example, with kol = 10 and two sections, grid rows 0
                    ' and 10 keep their results.
                    For g = 1 To ComboBox8.Items.Count - 1
                        For i = 0 To kol - 1
                            If i <> 0 Then
                                DataGridView1.Rows(i + (kol * (g - 1))).Cells(11).Value = ""
                                DataGridView1.Rows(i + (kol * (g - 1))).Cells(12).Value = ""
                                DataGridView1.Rows(i + (kol * (g - 1))).Cells(13).Value = ""
                                DataGridView1.Rows(i + (kol * (g - 1))).Cells(14).Value = ""
                                If DataGridView1.Rows(i + (kol * (g - 1))).Cells(11).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i + (kol * (g - 1))).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If DataGridView1.Rows(i + (kol * (g - 1))).Cells(12).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i + (kol * (g - 1))).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If DataGridView1.Rows(i + (kol * (g - 1))).Cells(13).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i + (kol * (g - 1))).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If DataGridView1.Rows(i + (kol * (g - 1))).Cells(14).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i + (kol * (g - 1))).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                DataGridView1.Rows(i + (kol * (g - 1))).Cells(16).Value = ""
                                DataGridView1.Rows(i + (kol * (g - 1))).Cells(17).Value = ""
                            End If
                        Next
                    Next
                Else
                    ' With one section shown, the loop starts at 1, so only the first grid row
                    ' keeps its calculated columns, as in each block above.
                    For i = 1 To DataGridView1.Rows.Count - 1
                        DataGridView1.Rows(i).Cells(11).Value = ""
                        DataGridView1.Rows(i).Cells(12).Value = ""
                        DataGridView1.Rows(i).Cells(13).Value = ""
                        DataGridView1.Rows(i).Cells(14).Value = ""
                        If DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red Then
                            DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                        End If
                        If DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.Red Then
                            DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                        End If
                        If DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.Red Then
                            DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                        End If
                        If DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.Red Then
                            DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                        End If
                        DataGridView1.Rows(i).Cells(16).Value = ""
                        DataGridView1.Rows(i).Cells(17).Value = ""
                    Next
                End If
                koff = 0
            Catch ex As Exception
            End Try
        End If
    End Sub
    '''/////////////////////////////////////////////////////////////////////////////////////////////////////////////

End Class

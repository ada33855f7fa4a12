' Handles removing one wire from the wire list in DataGridView3 and then rebuilds the span table
' DataGridView2 from the Опора rows of the typical project named in ComboBox100. Control runs
' through guard checks, the removal, a pole row plus one row per matching Опора record, Form1.SPEC
' for each span, and then Form1.SPECotv, SPECmag or SPECdop for each branch. After that the output
' grids, titles and PRAZDEL/PSORT fields are reset and ToolStripComboBox2 is refilled with the
' remaining wires. Form1.marcaOPOR is shared state that is set just before every Form1 spec call,
' and the form field pred marks the handler as running.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlServerCe
Imports System.Net.Mail
Imports System.ComponentModel
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each stage sits in its own Try with an empty Catch, so a failure in one stage skips only the
    ''' rest of that stage and the next stage still runs on whatever the grids hold.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        ' pred stays 1 while the handler runs, and every exit path shown puts it back to 0 (both
        ' early Exit Sub branches and the final line).
        pred = 1
        Try
            'удаляем провод
            If ComboBox37.Visible = True Then
                ' When ComboBox37 is visible nothing is removed or rebuilt; control falls through
                ' to the final pred reset.
                MsgBox("Для ВЛН меняем количество проводов!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")
            Else

                Try
                    ' min ends as the smallest numeric Item(3) among this project's Опора rows,
                    ' for example 2 when the rows hold 2, 3 and 4. If no row matches, it stays
                    ' 100.
                    Dim min As Integer = 100
                    For i3017 = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                        If Form1.Database1DataSet1.Опора.Rows(i3017).Item(11).ToString = ComboBox100.Text Then
                            ' Non-numeric Item(3) values are skipped by the IsNumeric check, so
                            ' they cannot lower the minimum.
                            If IsNumeric(Form1.Database1DataSet1.Опора.Rows(i3017).Item(3)) AndAlso CInt(Form1.Database1DataSet1.Опора.Rows(i3017).Item(3)) < min Then
                                min = Form1.Database1DataSet1.Опора.Rows(i3017).Item(3)
                            End If
                        End If
                    Next
                    ' Removal is refused while the grid has min rows or fewer. With min = 2, two
                    ' wires are refused and three may drop to two. With no matching rows, fewer
                    ' than 101 wires are always refused.
                    If DataGridView3.RowCount <= min Then
                        MsgBox("Для данного типового проекта нельзя больше удалить провод!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")
                        pred = 0
                        Exit Sub
                    End If
                Catch ex3010 As Exception
                End Try

                Try
                    ' A single remaining row is blanked rather than removed, so the grid keeps one
                    ' empty row and the header still reads "(1 шт.)".
                    If DataGridView3.Rows.Count = 1 Then
                        DataGridView3.Rows(0).Cells(0).Value = ""
                        DataGridView3.Columns(0).HeaderText = "Провод (" & DataGridView3.Rows.Count & " шт.)"
                        DataGridView3.CurrentCell = Nothing
                    End If
                    If DataGridView3.Rows.Count >= 2 Then
                        ' Needs a current row. Without one a message is shown and nothing is
                        ' rebuilt.
                        If DataGridView3.CurrentRow Is Nothing Then
                            MsgBox("Выберите провод для удаления!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")
                            pred = 0
                            Exit Sub
                        End If
                        ' The selected row is removed, and the header count is then recomputed
                        ' from the new row count.
                        DataGridView3.Rows.RemoveAt(DataGridView3.CurrentRow.Index)
                        DataGridView3.Columns(0).HeaderText = "Провод (" & DataGridView3.Rows.Count & " шт.)"
                    End If
                Catch ex As Exception

                End Try

                ' DataGridView2 is rebuilt from scratch, so any edits made in it before this click
                ' are discarded.
                DataGridView2.Rows.Clear()
                'строка опоры
                Try
                    ' Row 0 is the pole row. It carries only the project name in column 0, with
                    ' columns 3 and 4 set to DBNull.
                    DataGridView2.Rows.Add()
                    DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = ComboBox100.Text
                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = DBNull.Value
                    DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = DBNull.Value
                    ' At this point only the pole row exists, so the nested loop colours just that
                    ' row green with white text.
                    DataGridView2.Item(2, DataGridView2.Rows.Count - 1).ReadOnly = True
                    For i3017 = 0 To DataGridView2.ColumnCount - 1
                        For i301 = 0 To DataGridView2.RowCount - 1
                            DataGridView2.Item(i3017, i301).Style.BackColor = Color.Green
                            DataGridView2.Item(i3017, i301).Style.ForeColor = Color.White
                            DataGridView2.Item(i3017, i301).Style.SelectionBackColor = Color.Green
                            DataGridView2.Item(i3017, i301).Style.SelectionForeColor = Color.White
                        Next
                    Next
                Catch ex As Exception
                End Try
                'строки пролётов
                Try

                    ' Span rows come only from Опора records of the same project whose Item(3)
                    ' equals the new wire count. With three wires left, only the records with
                    ' Item(3) "3" are used.
                    For i3017 = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                        If Form1.Database1DataSet1.Опора.Rows(i3017).Item(11).ToString = ComboBox100.Text Then
                            If Form1.Database1DataSet1.Опора.Rows(i3017).Item(3) = CStr(DataGridView3.Rows.Count) Then
                                DataGridView2.Rows.Add()
                                DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows(i3017).Item(1)
                                ' The project name is also kept in column 0's tooltip, so each
                                ' span row keeps the project it was built from.
                                DataGridView2.Item(0, DataGridView2.Rows.Count - 1).ToolTipText = ComboBox100.Text 'подставляем обозначение типового проекта в скрытое поле чтобы сравнивать потом при сохранении в базе
                                DataGridView2.Item(1, DataGridView2.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows(i3017).Item(2)
                                DataGridView2.Item(2, DataGridView2.Rows.Count - 1).Value = "0"
                                Try

                                    ' Item(4), Item(12) and Item(16) are "^"-separated lists. Part
                                    ' 0 of Item(4) and of Item(12) feed column 5, the later parts
                                    ' of Item(12) feed the branches, and Item(16) holds the extra
                                    ' equipment entries.
                                    Dim pr0() As String = Form1.Database1DataSet1.Опора.Rows(i3017).Item(4).ToString.Split("^")
                                    Dim pr0v() As String = Form1.Database1DataSet1.Опора.Rows(i3017).Item(12).ToString.Split("^")
                                    Dim pr0dop() As String = Form1.Database1DataSet1.Опора.Rows(i3017).Item(16).ToString.Split("^")
                                    Try
                                        ' Column 5 has the form part0*Item(5)*шт.*volume.
                                        ' Form1.SPEC reads it later, and a row whose column 5 is
                                        ' empty gets no spec call.
                                        DataGridView2.Item(5, DataGridView2.Rows.Count - 1).Value = pr0(0) + "*" + Form1.Database1DataSet1.Опора.Rows(i3017).Item(5) + "*" + "шт.*" + pr0v(0)
                                        DataGridView2.Item(5, DataGridView2.Rows.Count - 1).ToolTipText = pr0(0) + "*" + Form1.Database1DataSet1.Опора.Rows(i3017).Item(5) + "*" + "шт.*" + pr0v(0)

                                        ' predvol joins the branch entries with "^", each in the
                                        ' form "0*kind*value". For pr0v = {"a","b","","c"} it
                                        ' becomes "0*Абонентское ответвление
                                        ' (1-фазное)*b^0*Магистральное ответвление*c".
                                        Dim predvol As String = ""
                                        ' Parts 1 to 3 of pr0v are read only when present, so a
                                        ' value with fewer "^" parts still fills columns 6 to 9.
                                        If pr0v.Length > 1 AndAlso pr0v(1) <> "" Then
                                            predvol = "0" & "*" & "Абонентское ответвление (1-фазное)" & "*" & pr0v(1)
                                        End If
                                        If pr0v.Length > 2 AndAlso pr0v(2) <> "" Then
                                            If predvol = "" Then
                                                predvol = "0" & "*" & "Абонентское ответвление (3-фазное)" & "*" & pr0v(2)
                                            Else
                                                predvol = predvol & "^" & "0" & "*" & "Абонентское ответвление (3-фазное)" & "*" & pr0v(2)
                                            End If
                                        End If
                                        If pr0v.Length > 3 AndAlso pr0v(3) <> "" Then
                                            If predvol = "" Then
                                                predvol = "0" & "*" & "Магистральное ответвление" & "*" & pr0v(3)
                                            Else
                                                predvol = predvol & "^" & "0" & "*" & "Магистральное ответвление" & "*" & pr0v(3)
                                            End If
                                        End If
                                        ' Empty Item(16) parts are skipped. Each other part is
                                        ' added as "0*text" with no kind label, which later routes
                                        ' it to Form1.SPECdop.
                                        For i8 = 0 To pr0dop.Length - 1
                                            If pr0dop(i8) <> "" Then
                                                If pr0dop(i8).Contains("]") = True Then
                                                    ' Everything up to and including the first "]" is
                                                    ' removed, so "[x]item" becomes "item".
                                                    pr0dop(i8) = pr0dop(i8).Remove(0, pr0dop(i8).IndexOf("]") + 1)
                                                End If
                                                If predvol = "" Then
                                                    predvol = "0" & "*" & pr0dop(i8)
                                                Else
                                                    predvol = predvol & "^" & "0" & "*" & pr0dop(i8)
                                                End If
                                            End If
                                        Next
                                        DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = predvol
                                        Try
                                            ' The branch list is repeated once per wire and joined
                                            ' with "#". With three wires, "X" becomes "X#X#X", and
                                            ' each copy is matched to one wire by index later on.
                                            Dim s As String = ""
                                            For i = 0 To DataGridView3.RowCount - 1
                                                If i = 0 Then
                                                    s = DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                                Else
                                                    s = s + "#" + DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                                End If
                                            Next
                                            DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = s
                                        Catch ex As Exception

                                        End Try
                                        DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = ""
                                        DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = ""
                                        ' Columns 7 and 8 are filled only when Item(12) has at
                                        ' least six "^" parts. Otherwise both stay empty strings.
                                        If pr0v.Length > 5 Then
                                            DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = pr0v(5)
                                            DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = pr0v(4)
                                        End If
                                        DataGridView2.Item(9, DataGridView2.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows(i3017).Item(4).ToString
                                        ' The column 9 tooltip keeps only the first "*" part of
                                        ' part 0 of Item(4). It is copied into Form1.marcaOPOR
                                        ' before each spec call for that row.
                                        Dim str0 As String() = pr0(0).Split("*")
                                        DataGridView2.Item(9, DataGridView2.Rows.Count - 1).ToolTipText = str0(0)
                                    Catch

                                    End Try
                                Catch

                                End Try
                            End If
                        End If

                    Next


                Catch

                End Try
                'вставляем спецификацию в ячейки пролётов
                Try
                    ' The wire names are joined with ";" and the trailing ";" is removed, for
                    ' example "A;B". A blanked last wire still adds an empty name to this list.
                    Dim spisokProvodov As String = ""
                    Dim propr1 As String = ""

                    For i = 0 To DataGridView3.RowCount - 1
                        spisokProvodov = spisokProvodov + DataGridView3.Item(0, i).Value + ";"
                    Next
                    ' The EndsWith check guards the Remove call, so an empty list (no wires) stays
                    ' empty instead of failing.
                    If spisokProvodov.EndsWith(";") Then
                        spisokProvodov = spisokProvodov.Remove(spisokProvodov.Length - 1, 1)
                    End If
                    For i = 0 To DataGridView2.Rows.Count - 1
                        ' The pole row has no column 5 value, so only span rows reach Form1.SPEC.
                        ' propr1 and max1 are passed in empty each time.
                        If DataGridView2.Item(5, i).Value <> "" Then
                            Dim max1 As String = ""
                            Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                            Form1.SPEC(DataGridView2.Item(5, i).Value, spisokProvodov, propr1, max1)
                        End If
                    Next
                Catch

                End Try
                'выставляем ответвления
                Try
                    ' DataGridView60 is cleared before the branch specs are recalculated. It is
                    ' cleared again in the reset stage below.
                    DataGridView60.Rows.Clear()
                    For i = 0 To DataGridView2.Rows.Count - 1
                        If DataGridView2.Item(6, i).Value <> "" Then
                            ' "#" splits the rebuilt column 6 into one segment per wire copy.
                            ' Index i2 picks the matching entry of ToolStripComboBox2, which is
                            ' refilled only at the end of this handler, so here it still lists the
                            ' wires from before this click.
                            Dim b() As String = DataGridView2.Item(6, i).Value.ToString.Split("#")
                            Dim rebuiltText As String = ""
                            For i2 = 0 To b.Length - 1
                                Dim rebuiltSegment As String = ""
                                Dim b0() As String = b(i2).Split("^")
                                For i3 = 0 To b0.Length - 1
                                    Dim c As String = ""
                                    If b0(i3) <> "" Then
                                        Dim c0() As String = b0(i3).Split("*")
                                        ' c0(1) is the kind label. An entry without "*" makes
                                        ' c0(1) fail, and the surrounding Catch then ends the
                                        ' whole branch stage.
                                        If c0(1) = "Абонентское ответвление (1-фазное)" Then
                                            c = b0(i3).Remove(0, b0(i3).IndexOf("*") + 1)
                                            Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                            Form1.SPECotv(c, ToolStripComboBox2.Items(i2), "СИП-4 2х25")
                                        End If
                                        If c0(1) = "Абонентское ответвление (3-фазное)" Then
                                            c = b0(i3).Remove(0, b0(i3).IndexOf("*") + 1)
                                            Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                            Form1.SPECotv(c, ToolStripComboBox2.Items(i2), "СИП-4 4х25")
                                        End If
                                        If c0(1) = "Магистральное ответвление" Then
                                            c = b0(i3).Remove(0, b0(i3).IndexOf("*") + 1)
                                            Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                            Form1.SPECmag(c, ToolStripComboBox2.Items(i2), ToolStripComboBox2.Items(i2))
                                        End If
                                        ' c is still empty only when none of the three known kinds
                                        ' matched, so all other entries go to Form1.SPECdop.
                                        If c = "" Then
                                            c = b0(i3).Remove(0, b0(i3).IndexOf("*") + 1)
                                            Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                            Form1.SPECdop(c, ToolStripComboBox2.Items(i2), "")
                                        End If
                                        ' Each entry is rewritten as its original prefix plus c,
                                        ' using c as it stands after the spec call. Column 6 is
                                        ' then reassembled with the same "^" and "#" separators.
                                        b0(i3) = c0(0) & "*" & c
                                        If i3 = 0 Then
                                            rebuiltSegment = b0(i3)
                                        Else
                                            rebuiltSegment = rebuiltSegment & "^" & b0(i3)
                                        End If
                                    End If

                                Next
                                If i2 = 0 Then
                                    rebuiltText = rebuiltSegment
                                Else
                                    rebuiltText = rebuiltText & "#" & rebuiltSegment
                                End If
                            Next
                            DataGridView2.Item(6, i).Value = rebuiltText
                        End If
                    Next
                Catch

                End Try
                Try
                    ' The spec and work-volume grids and their titles are reset, so results from
                    ' before the deletion are not shown alongside the new span table.
                    DataGridView4.Rows.Clear()
                    DataGridView60.Rows.Clear()
                    DataGridView40.Rows.Clear()
                    DataGridView400.Rows.Clear()
                    TextBox22.Text = "Спецификация"
                    TextBox220.Text = "Дополнительное оборудование"
                    TextBox7.Text = "Ведомость объёмов работ"
                    ToolStripLabel3.Text = ""
                    ToolStripComboBox2.Text = Nothing

                    ' These grids are cleared and hidden only when they hold rows. Empty grids
                    ' keep their current visibility.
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
                    Try
                        ' The PRAZDEL fields are reset to empty strings and the PSORT fields to
                        ' "0".
                        PRAZDEL = ""
                        PRAZDELV = ""
                        PRAZDELgot = ""
                        PRAZDELVgot = ""
                        PSORT2 = "0"
                        PSORTV2 = "0"
                    Catch ex2022 As Exception
                    End Try
                Catch

                End Try
                ' The picker is refilled from the wires that remain. Blank names are skipped, so a
                ' blanked last wire leaves the picker empty.
                ToolStripComboBox2.Items.Clear()
                Try
                    For i = 0 To DataGridView3.RowCount - 1
                        If DataGridView3.Item(0, i).Value <> "" Then
                            ToolStripComboBox2.Items.Add(DataGridView3.Item(0, i).Value)
                        End If
                    Next
                Catch

                End Try
                Try
                    DataGridView2.ClearSelection()
                Catch

                End Try

            End If
        Catch

        End Try

        ' pred is reset here after every path, including the ComboBox37 case and any exception
        ' swallowed by the outer Catch.
        pred = 0
    End Sub

End Class

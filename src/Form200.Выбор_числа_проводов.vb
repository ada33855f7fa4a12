' Builds the pole grid DataGridView2 for the pole type chosen in ComboBox37 and feeds its rows to
' the specification routines. The change handler works only while pred is 0. It filters the Опора
' table of Совместная_работа_ZENTATIX.Database1DataSet1 by ComboBox100.Text and ComboBox37.Text
' and writes one grid row per match, storing branch data in column 6 as "^"-joined entries. It
' then passes the rows to SPEC, SPECotv, SPECmag and SPECdop, setting Form1.marcaOPOR before each
' call, and clears the result grids and the PRAZDEL/PSORT variables. Steps sit in nested Try
' blocks with empty Catch, so a failure silently ends only the innermost enclosing block.
Imports System.ComponentModel
Imports System.Data.SqlServerCe

Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox37_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox37.SelectedIndexChanged
        Try
            ' The whole rebuild, including the reset of result grids further down, happens only
            ' when pred is 0; otherwise the selection change does nothing.
            If pred = 0 Then
                ' The grid is rebuilt from scratch; the first row is a header row holding
                ' ComboBox100.Text and no column 5 or 6 value, so the SPEC passes below skip it.
                DataGridView2.Rows.Clear()
                Try
                    DataGridView2.Rows.Add()
                    DataGridView2(0, DataGridView2.Rows.Count - 1).Value = ComboBox100.Text
                    DataGridView2(3, DataGridView2.RowCount - 1).Value = DBNull.Value
                    DataGridView2(4, DataGridView2.RowCount - 1).Value = DBNull.Value
                    DataGridView2(2, DataGridView2.Rows.Count - 1).ReadOnly = True
                    ' At this point the grid holds only the header row, so only that row gets the
                    ' green and white styling.
                    For i As Integer = 0 To DataGridView2.ColumnCount - 1
                        For j As Integer = 0 To DataGridView2.RowCount - 1
                            DataGridView2(i, j).Style.BackColor = Color.Green
                            DataGridView2(i, j).Style.ForeColor = Color.White
                            DataGridView2(i, j).Style.SelectionBackColor = Color.Green
                            DataGridView2(i, j).Style.SelectionForeColor = Color.White
                        Next
                    Next
                Catch ex As Exception

                End Try

                Try
                    For k As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows.Count - 1
                        ' The IsDBNull test comes first because a late-bound comparison of DBNull
                        ' with a string would raise instead of returning False.
                        If Not IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(11)) AndAlso Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(11) = ComboBox100.Text Then
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(3) = ComboBox37.Text Then

                                DataGridView2.Rows.Add()
                                DataGridView2(0, DataGridView2.Rows.Count - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(1)
                                DataGridView2(0, DataGridView2.Rows.Count - 1).ToolTipText = ComboBox100.Text
                                DataGridView2(1, DataGridView2.Rows.Count - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(2)

                                ' Column 2 starts at "0" for every matched pole; the header row's
                                ' column 2 was made read-only above.
                                DataGridView2(2, DataGridView2.Rows.Count - 1).Value = "0"
                                Try
                                    ' Sort_ov is padded to at least four "^" parts, because parts
                                    ' 1 to 3 are read below; missing parts count as empty.
                                    Dim Sort_c() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(4).ToString.Split("^")
                                    Dim Sort_ov() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(12).ToString.Split("^")
                                    If Sort_ov.Length < 4 Then ReDim Preserve Sort_ov(3)
                                    Dim OPORM As String() = Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(16).ToString.Split("^")
                                    Try
                                        ' Column 5 joins the first "^" part of item 4, item 5, the
                                        ' unit "шт." and the first "^" part of item 12 with "*",
                                        ' e.g. "A", "3", "x" give "A*3*шт.*x"; SPEC later receives
                                        ' this string.
                                        DataGridView2(5, DataGridView2.Rows.Count - 1).Value = Sort_c(0) + "*" + Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(5) + "*" + "шт.*" + Sort_ov(0)
                                        DataGridView2(5, DataGridView2.Rows.Count - 1).ToolTipText = Sort_c(0) + "*" + Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(5) + "*" + "шт.*" + Sort_ov(0)

                                        ' OT collects branch entries as "0*label*value" joined by
                                        ' "^", e.g. parts {"x","a","","m"} give "0*Абонентское
                                        ' ответвление (1-фазное)*a^0*Магистральное ответвление*m".
                                        ' Parts added by the padding are Nothing, which VB
                                        ' compares equal to "", so they add nothing.
                                        Dim OT As String = ""
                                        If Sort_ov(1) <> "" Then
                                            OT = "0*Абонентское ответвление (1-фазное)*" & Sort_ov(1)
                                        End If
                                        If Sort_ov(2) <> "" Then
                                            If OT = "" Then
                                                OT = "0*Абонентское ответвление (3-фазное)*" & Sort_ov(2)
                                            Else
                                                OT = OT & "^" & "0*Абонентское ответвление (3-фазное)*" & Sort_ov(2)
                                            End If
                                        End If
                                        If Sort_ov(3) <> "" Then
                                            If OT = "" Then
                                                OT = "0*Магистральное ответвление*" & Sort_ov(3)
                                            Else
                                                OT = OT & "^" & "0*Магистральное ответвление*" & Sort_ov(3)
                                            End If
                                        End If
                                        ' Each non-empty "^" part of item 16 becomes an extra "0*"
                                        ' entry in OT, after the same "^" joining rule.
                                        For i As Integer = 0 To OPORM.Length - 1
                                            If OPORM(i) <> "" Then
                                                If OPORM(i).Contains("]") = True Then
                                                    ' Drops everything up to and including the first
                                                    ' "]", so "[7]Lamp" becomes "Lamp".
                                                    OPORM(i) = OPORM(i).Remove(0, OPORM(i).IndexOf("]") + 1)
                                                End If

                                                If OT = "" Then
                                                    OT = "0*" & OPORM(i)
                                                Else
                                                    OT = OT & "^" & "0*" & OPORM(i)
                                                End If
                                            End If
                                        Next
                                        DataGridView2(6, DataGridView2.Rows.Count - 1).Value = OT

                                        Try
                                            Dim STREN As String = ""
                                            ' STREN repeats OT once per DataGridView3 row, joined
                                            ' by "#", e.g. three rows give "OT#OT#OT". With no
                                            ' rows STREN stays "" and column 6 ends empty, so the
                                            ' branch pass below ignores this pole.
                                            For b As Integer = 0 To DataGridView3.RowCount - 1
                                                If b = 0 Then
                                                    STREN = DataGridView2(6, DataGridView2.Rows.Count - 1).Value
                                                Else
                                                    STREN = STREN + "#" + DataGridView2(6, DataGridView2.Rows.Count - 1).Value
                                                End If
                                            Next
                                            DataGridView2(6, DataGridView2.Rows.Count - 1).Value = STREN
                                        Catch ex As Exception

                                        End Try

                                        DataGridView2(7, DataGridView2.Rows.Count - 1).Value = "" 'мет крепл опоры
                                        DataGridView2(8, DataGridView2.Rows.Count - 1).Value = "" 'нагрузка кабеля

                                        ' Parts 4 and 5 of item 12 are read only when at least six
                                        ' parts exist; note column 7 takes part 5 and column 8
                                        ' takes part 4.
                                        If Sort_ov.Length > 5 Then
                                            DataGridView2(7, DataGridView2.Rows.Count - 1).Value = Sort_ov(5)
                                            DataGridView2(8, DataGridView2.Rows.Count - 1).Value = Sort_ov(4)
                                        End If

                                        DataGridView2(9, DataGridView2.Rows.Count - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(k).Item(4).ToString 'марка опоры
                                        ' The tooltip keeps the first "*" field of the first "^"
                                        ' part of item 4; it is copied into Form1.marcaOPOR before
                                        ' every SPEC call for this row.
                                        Dim mano() As String = Sort_c(0).Split("*")
                                        DataGridView2(9, DataGridView2.Rows.Count - 1).ToolTipText = mano(0)
                                    Catch
                                    End Try
                                Catch
                                End Try
                            End If
                        End If
                    Next k

                Catch
                End Try

                ' An empty DataGridView3 skips this block, and the reset block below still runs.
                If DataGridView3.RowCount > 0 AndAlso (DataGridView3(0, 0).Value <> "" Or DataGridView3(0, 0).Value <> Nothing) Then
                    'Оформление специфика опоры
                    Try
                        ' spisokProvodov joins column 0 of every DataGridView3 row with ";", e.g.
                        ' "A" and "B" give "A;B"; the trailing separator is trimmed after the
                        ' loop.
                        Dim spisokProvodov As String = ""
                        Dim sv2 As String = ""
                        Dim na As Integer = DataGridView3.RowCount - 1
                        For f As Integer = 0 To na
                            spisokProvodov = spisokProvodov + DataGridView3(0, f).Value + ";"
                        Next
                        If spisokProvodov.EndsWith(";") Then
                            spisokProvodov = spisokProvodov.Remove(spisokProvodov.Length - 1, 1)
                        End If

                        For f As Integer = 0 To DataGridView2.Rows.Count - 1
                            ' Rows with an empty column 5, such as the header row, are not sent to
                            ' SPEC.
                            If DataGridView2(5, f).Value <> "" Then
                                Dim VedPr As String = ""
                                ' Form1.marcaOPOR must be set before each SPEC call, because the
                                ' value differs per row.
                                Form1.marcaOPOR = DataGridView2(9, f).ToolTipText
                                Совместная_работа_ZENTATIX.SPEC(DataGridView2(5, f).Value, spisokProvodov, sv2, VedPr)


                            End If
                        Next
                    Catch
                    End Try
                    '======================
                    'ОТВЕТВЛЕНИЯ
                    Try

                        ' The branch grid is emptied before the per-row branch calls run.
                        DataGridView60.Rows.Clear()
                        For i As Integer = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2(6, i).Value <> "" Then
                                ' Column 6 splits into one "#" group per DataGridView3 row; the
                                ' group index z also selects ToolStripComboBox2.Items, so an index
                                ' with no matching item raises and the empty Catch ends the whole
                                ' branch pass.
                                Dim spisokLinii() As String = DataGridView2(6, i).Value.ToString.Split("#")
                                Dim spisokStroka As String = ""
                                For z As Integer = 0 To spisokLinii.Length - 1
                                    Dim liniyaStroka As String = ""
                                    Dim zapisiLinii() As String = spisokLinii(z).Split("^")
                                    For j As Integer = 0 To zapisiLinii.Length - 1
                                        Dim otvName As String = ""
                                        If zapisiLinii(j) <> "" Then
                                            ' Field 1 of an entry is its label; an entry without
                                            ' "*" has no field 1 and raising there also ends the
                                            ' pass.
                                            Dim polyaZapisi() As String = zapisiLinii(j).Split("*")
                                            If polyaZapisi(1) = "Абонентское ответвление (1-фазное)" Then
                                                ' otvName is the entry without its leading "0*",
                                                ' e.g. "0*Магистральное ответвление*m" gives
                                                ' "Магистральное ответвление*m".
                                                otvName = zapisiLinii(j).Remove(0, zapisiLinii(j).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2(9, i).ToolTipText
                                                ' CObj makes this a late-bound call on Form1,
                                                ' resolved at run time.
                                                CObj(Form1).SPECotv(otvName, ToolStripComboBox2.Items.Item(z), "СИП-4 2х25")
                                            End If
                                            If polyaZapisi(1) = "Абонентское ответвление (3-фазное)" Then
                                                otvName = zapisiLinii(j).Remove(0, zapisiLinii(j).IndexOf("*") + 1)

                                                Form1.marcaOPOR = DataGridView2(9, i).ToolTipText
                                                CObj(Form1).SPECotv(otvName, ToolStripComboBox2.Items.Item(z), "СИП-4 4х25")


                                            End If
                                            If polyaZapisi(1) = "Магистральное ответвление" Then
                                                otvName = zapisiLinii(j).Remove(0, zapisiLinii(j).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2(9, i).ToolTipText
                                                CObj(Form1).SPECmag(otvName, ToolStripComboBox2.Items.Item(z), ToolStripComboBox2.Items.Item(z))
                                            End If
                                            ' Entries whose label matched none of the three branch
                                            ' kinds, including the extra entries from item 16, go
                                            ' to SPECdop with an empty third argument.
                                            If otvName = "" Then
                                                otvName = zapisiLinii(j).Remove(0, zapisiLinii(j).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2(9, i).ToolTipText
                                                Совместная_работа_ZENTATIX.SPECdop(otvName, ToolStripComboBox2.Items.Item(z), "")
                                            End If
                                            ' The entry is rebuilt from field 0 and otvName, and
                                            ' the entries are rejoined with "^" and the groups
                                            ' with "#" in the same layout as before.
                                            zapisiLinii(j) = polyaZapisi(0) & "*" & otvName
                                            If j = 0 Then
                                                liniyaStroka = zapisiLinii(j)
                                            Else
                                                liniyaStroka = liniyaStroka + "^" + zapisiLinii(j)
                                            End If
                                        End If


                                    Next
                                    If z = 0 Then
                                        spisokStroka = liniyaStroka
                                    Else
                                        spisokStroka = spisokStroka & "#" & liniyaStroka
                                    End If

                                Next
                                ' Column 6 receives the rejoined string, keeping the format the
                                ' next run of this pass expects.
                                DataGridView2(6, i).Value = spisokStroka
                            End If
                        Next
                    Catch
                    End Try
                End If
                ' This reset runs whenever pred is 0, even when the DataGridView3 block above was
                ' skipped, and it clears DataGridView60 a second time.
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

                    ' Each optional result grid is hidden only if it held rows; empty grids keep
                    ' their current visibility.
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

                        ' These shared form variables are reset to "" and the sort counters to
                        ' "0", so the next specification build starts from an empty state.
                        PRAZDEL = ""
                        PRAZDELV = ""
                        PRAZDELgot = ""
                        PRAZDELVgot = ""
                        PSORT2 = "0"
                        PSORTV2 = "0"
                    Catch
                    End Try
                Catch
                End Try

            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' ToolStripLabel2 is shown only while the first tab is selected and hidden on every other tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedIndex = 0 Then

                ToolStripLabel2.Visible = True

            Else
                ToolStripLabel2.Visible = False

            End If
        Catch
        End Try
    End Sub

    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        'Кнопка заново
        Try
            ' Delegates to Button26's Click handler, so this menu item runs exactly the logic
            ' wired to that button.
            Button26.PerformClick()
        Catch
        End Try
    End Sub


End Class

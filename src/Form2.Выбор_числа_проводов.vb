' When the ComboBox37 selection changes and pred is 0, the DataGridView2 materials grid is rebuilt
' from the support rows in Form1's Опора table that match ComboBox100 and ComboBox37. For each
' match it stores a spec string in column 5 and a "#"/"^"/"*"-delimited branch list in column 6.
' Each column 5 string is passed to Form1.SPEC together with the DataGridView3 types, and each
' column 6 entry is routed to SPECotv, SPECmag or SPECdop. The LEP grids, headings and
' PRAZDEL/PSORT fields are then reset. Two small handlers toggle a toolbar label by tab and
' forward a menu click to Button26.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every step sits in its own Try with an empty Catch, so a failure only skips the step that
    ''' failed and no error is shown.
    ''' </summary>
    Private Sub ComboBox37_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox37.SelectedIndexChanged

        Try

            'МАТЕРИАЛЫ-----------------------------------------------------
            If pred = 0 Then

                ' The grid is cleared on every call, so rows from an earlier selection never
                ' remain.
                DataGridView2.Rows.Clear()

                Try
                    ' This first row is a green header that holds only ComboBox100's text. Its
                    ' column 5 stays empty, so the SPEC loop below skips it.
                    DataGridView2.Rows.Add()
                    DataGridView2(0, DataGridView2.Rows.Count - 1).Value = ComboBox100.Text
                    DataGridView2(3, DataGridView2.RowCount - 1).Value = DBNull.Value
                    DataGridView2(4, DataGridView2.RowCount - 1).Value = DBNull.Value
                    ' Only this header row locks column 2. Data rows get "0" there and stay
                    ' editable.
                    DataGridView2(2, DataGridView2.Rows.Count - 1).ReadOnly = True
                    ' At this point the header is the only row, so only it is coloured. Data rows
                    ' added later keep the default style.
                    For col As Integer = 0 To DataGridView2.ColumnCount - 1 Step 1
                        For row As Integer = 0 To DataGridView2.RowCount - 1 Step 1
                            DataGridView2(col, row).Style.BackColor = Color.Green
                            DataGridView2(col, row).Style.ForeColor = Color.White
                            DataGridView2(col, row).Style.SelectionBackColor = Color.Green
                            DataGridView2(col, row).Style.SelectionForeColor = Color.White
                        Next
                    Next

                Catch ex As Exception

                End Try



                ' One Try wraps the whole scan, so an exception in any row ends the loop and the
                ' remaining Опора rows are not added.
                Try
                    For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1 Step 1
                        ' AndAlso tests for DBNull before comparing, so a null column 11 skips the
                        ' row instead of failing the comparison.
                        If Not IsDBNull(Form1.Database1DataSet1.Опора.Rows(i)(11)) AndAlso Form1.Database1DataSet1.Опора.Rows(i)(11) = ComboBox100.Text Then

                            If Form1.Database1DataSet1.Опора.Rows(i)(3) = ComboBox37.Text Then

                                DataGridView2.Rows.Add()

                                DataGridView2(0, DataGridView2.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows(i)(1)


                                DataGridView2(0, DataGridView2.Rows.Count - 1).ToolTipText = ComboBox100.Text

                                DataGridView2(1, DataGridView2.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows(i)(2)
                                DataGridView2(2, DataGridView2.Rows.Count - 1).Value = "0"

                                Try
                                    ' Column 4 may hold several "^"-separated variants. Only the
                                    ' first goes into columns 5 and 9's tooltip, while column 9
                                    ' keeps the whole text.
                                    Dim variantyOpory() As String = Form1.Database1DataSet1.Опора.Rows(i)(4).ToString.Split("^")

                                    ' otv is padded to at least four parts for the branch checks
                                    ' below, and missing parts count as empty.
                                    Dim otv() As String = Form1.Database1DataSet1.Опора.Rows(i)(12).ToString.Split("^")
                                    If otv.Length < 4 Then ReDim Preserve otv(3)
                                    ' Column 16 holds free-form branch entries, each of which may
                                    ' begin with a prefix closed by "]".
                                    Dim otvetvleniya() As String = Form1.Database1DataSet1.Опора.Rows(i)(16).ToString.Split("^")


                                    Try
                                        ' The fields are joined with "*". For example, variant
                                        ' "A", column 5 "2" and otv(0) "x" give "A*2*шт.*x", which
                                        ' is later passed whole to Form1.SPEC.
                                        DataGridView2(5, DataGridView2.Rows.Count - 1).Value = variantyOpory(0) + "*" + Form1.Database1DataSet1.Опора.Rows(i)(5) + "*" + "шт.*" + otv(0)

                                        DataGridView2(5, DataGridView2.Rows.Count - 1).ToolTipText = variantyOpory(0) + "*" + Form1.Database1DataSet1.Опора.Rows(i)(5) + "*" + "шт.*" + otv(0)

                                        ' Each branch entry takes the form "0*label*value", and
                                        ' entries are joined with "^". With otv = {"a","1","","3"}
                                        ' the result is "0*Абонентское ответвление
                                        ' (1-фазное)*1^0*Магистральное ответвление*3". The later
                                        ' loop reads the label as field 1.
                                        Dim otvodi As String = ""
                                        If otv(1) <> "" Then    'абонентские ответвления
                                            otvodi = "0*Абонентское ответвление (1-фазное)*" + otv(1)
                                        End If
                                        If otv(2) <> "" Then    'абонентские ответвления
                                            If otvodi = "" Then
                                                otvodi = "0*Абонентское ответвление (3-фазное)*" + otv(2)
                                            Else
                                                otvodi = otvodi + "^" + "0*Абонентское ответвление (3-фазное)*" + otv(2)
                                            End If

                                        End If
                                        If otv(3) <> "" Then    'магистральные ответвления
                                            If otvodi = "" Then
                                                otvodi = "0*Магистральное ответвление*" + otv(3)
                                            Else
                                                otvodi = otvodi + "^" + "0*Магистральное ответвление*" + otv(3)
                                            End If

                                        End If

                                        For yy As Integer = 0 To otvetvleniya.Length - 1 Step 1
                                            If otvetvleniya(yy) <> "" Then
                                                If otvetvleniya(yy).Contains("]") Then
                                                    ' Everything up to and including the first "]" is
                                                    ' dropped, so "[k]text" becomes "text" before the
                                                    ' "0*" prefix is added.
                                                    otvetvleniya(yy) = otvetvleniya(yy).Remove(0, otvetvleniya(yy).IndexOf("]") + 1)
                                                End If
                                                If otvodi = "" Then
                                                    otvodi = "0*" + otvetvleniya(yy)
                                                Else
                                                    otvodi = otvodi + "^" + "0*" + otvetvleniya(yy)
                                                End If
                                            End If
                                        Next

                                        DataGridView2(6, DataGridView2.Rows.Count - 1).Value = otvodi

                                        Try
                                            Dim spisokOborud As String = ""
                                            ' The branch list is repeated once per DataGridView3
                                            ' row and joined with "#". With two rows, "E" becomes
                                            ' "E#E". With no rows the loop never runs, so column 6
                                            ' becomes empty.
                                            For min As Integer = 0 To DataGridView3.RowCount - 1 Step 1
                                                If min = 0 Then
                                                    spisokOborud = DataGridView2(6, DataGridView2.Rows.Count - 1).Value
                                                Else
                                                    spisokOborud = spisokOborud + "#" + DataGridView2(6, DataGridView2.Rows.Count - 1).Value
                                                End If
                                            Next
                                            DataGridView2(6, DataGridView2.Rows.Count - 1).Value = spisokOborud
                                        Catch ex As Exception

                                        End Try

                                        DataGridView2(7, DataGridView2.Rows.Count - 1).Value = ""
                                        DataGridView2(8, DataGridView2.Rows.Count - 1).Value = ""
                                        ' Six or more "^" parts are needed. Part 5 goes to column
                                        ' 7 and part 4 to column 8, in that reversed order.
                                        If otv.Length > 5 Then
                                            DataGridView2(7, DataGridView2.Rows.Count - 1).Value = otv(5)
                                            DataGridView2(8, DataGridView2.Rows.Count - 1).Value = otv(4)
                                        End If

                                        '25-07
                                        DataGridView2(9, DataGridView2.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows(i)(4).ToString
                                        ' The tooltip keeps the text of variantyOpory(0) before its first
                                        ' "*", so "A*B" gives "A". Form1.marcaOPOR is set to this
                                        ' value before each SPEC call for the row.
                                        Dim polyaOpory() As String = variantyOpory(0).Split("*") 'название опоры
                                        DataGridView2(9, DataGridView2.Rows.Count - 1).ToolTipText = polyaOpory(0) 'название опоры


                                    Catch ex As Exception

                                    End Try

                                Catch ex As Exception

                                End Try



                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try


                ' Reading DataGridView3(0, 0) needs at least one row, so an empty grid skips this
                ' block and the tables below are still cleared. Comparing with Nothing
                ' matches the same values as comparing with "".
                If DataGridView3.RowCount > 0 AndAlso (DataGridView3(0, 0).Value <> "" Or DataGridView3(0, 0).Value <> Nothing) Then

                    Try

                        ' tipT2 is never filled here and is passed to SPEC as an empty string.
                        Dim tipT As String = ""
                        Dim tipT2 As String = ""
                        Dim ddd As Integer
                        ' Column 0 of each DataGridView3 row is joined with ";". For example, "T1"
                        ' and "T2" give "T1;T2;", and the trailing ";" is trimmed to give "T1;T2".
                        For ddd = 0 To DataGridView3.RowCount() - 1
                            tipT = tipT + DataGridView3(0, ddd).Value + ";"
                        Next
                        If tipT.EndsWith(";") Then
                            tipT = tipT.Remove(tipT.Length - 1, 1)
                        End If



                        For rowIndex As Integer = 0 To DataGridView2.Rows.Count - 1 Step 1
                            ' Rows with an empty column 5 are skipped. That includes the header
                            ' row, whose unset value compares equal to "".
                            If DataGridView2(5, rowIndex).Value <> "" Then

                                ' PRIM is declared inside the loop, so each SPEC call starts with
                                ' an empty value.
                                Dim PRIM = "" 'примечания из спецификации
                                Form1.marcaOPOR = DataGridView2(9, rowIndex).ToolTipText
                                Form1.SPEC(DataGridView2(5, rowIndex).Value, tipT, tipT2, PRIM)


                            End If

                        Next

                    Catch ex As Exception

                    End Try

                    Try

                        ' This clear runs after the SPEC calls and before the branch calls below.
                        DataGridView60.Rows.Clear()

                        For kk As Integer = 0 To DataGridView2.Rows.Count - 1 Step 1

                            If DataGridView2(6, kk).Value <> "" Then

                                ' Each "#" segment is one copy made per DataGridView3 row above.
                                ' Segment n is paired with ToolStripComboBox2.Items(n), so that
                                ' combo box is expected to hold at least as many items as there
                                ' are segments.
                                Dim lineSegments() As String = DataGridView2(6, kk).Value.ToString.Split("#")
                                Dim rebuiltText As String = ""
                                For n As Integer = 0 To lineSegments.Length - 1 Step 1
                                    Dim rebuiltSegment As String = ""
                                    Dim segmentEntries() As String = lineSegments(n).Split("^")
                                    For l As Integer = 0 To segmentEntries.Length - 1 Step 1
                                        Dim entryData As String = ""

                                        If segmentEntries(l) <> "" Then
                                            ' Every entry built above starts with "0*", so field 1
                                            ' is the label. A column 16 entry without its own "*"
                                            ' has its whole text as the label.
                                            Dim entryFields() As String = segmentEntries(l).Split("*")


                                            If entryFields(1) = "Абонентское ответвление (1-фазное)" Then
                                                ' Removing everything through the first "*" drops
                                                ' only the leading "0*". "0*Абонентское ответвление
                                                ' (1-фазное)*5" becomes "Абонентское ответвление
                                                ' (1-фазное)*5".
                                                entryData = segmentEntries(l).Remove(0, segmentEntries(l).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2(9, kk).ToolTipText
                                                ' Single-phase branches are specified with "СИП-4
                                                ' 2х25" and three-phase branches with "СИП-4 4х25",
                                                ' each alongside the segment's combo item.
                                                Form1.SPECotv(entryData, ToolStripComboBox2.Items(n), "СИП-4 2х25")
                                            End If
                                            If entryFields(1) = "Абонентское ответвление (3-фазное)" Then
                                                entryData = segmentEntries(l).Remove(0, segmentEntries(l).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2(9, kk).ToolTipText
                                                Form1.SPECotv(entryData, ToolStripComboBox2.Items(n), "СИП-4 4х25")
                                            End If
                                            If entryFields(1) = "Магистральное ответвление" Then
                                                entryData = segmentEntries(l).Remove(0, segmentEntries(l).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2(9, kk).ToolTipText
                                                ' Trunk branches go to SPECmag with the same combo
                                                ' item passed twice.
                                                Form1.SPECmag(entryData, ToolStripComboBox2.Items(n), ToolStripComboBox2.Items(n))
                                            End If

                                            ' entryData is still empty only for entries whose label
                                            ' matched none of the three branch kinds, and those
                                            ' entries go to SPECdop.
                                            If entryData = "" Then
                                                entryData = segmentEntries(l).Remove(0, segmentEntries(l).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2(9, kk).ToolTipText
                                                Form1.SPECdop(entryData, ToolStripComboBox2.Items(n), "")
                                            End If
                                            ' The entry is rebuilt from its leading field and
                                            ' entryData, so column 6 keeps whatever entryData holds after
                                            ' the call.
                                            segmentEntries(l) = entryFields(0) + "*" + entryData
                                            ' The first entry starts the rebuilt segment and later
                                            ' entries are appended after "^", which restores the
                                            ' "^" form split above.
                                            If l = 0 Then
                                                rebuiltSegment = segmentEntries(l)
                                            Else
                                                rebuiltSegment = rebuiltSegment + "^" + segmentEntries(l)
                                            End If
                                        End If
                                    Next

                                    ' Segments are rejoined with "#" in their original order, so
                                    ' column 6 keeps its two-level layout.
                                    If n = 0 Then
                                        rebuiltText = rebuiltSegment
                                    Else
                                        rebuiltText = rebuiltText + "#" + rebuiltSegment
                                    End If
                                Next
                                DataGridView2(6, kk).Value = rebuiltText

                            End If
                        Next

                    Catch ex As Exception

                    End Try
                End If


                'Очистка таблиц ЛЭП
                Try
                    ' These clears run after the SPEC calls above, so they also drop any rows
                    ' these grids hold at that point.
                    DataGridView4.Rows.Clear()
                    DataGridView60.Rows.Clear()
                    DataGridView40.Rows.Clear()
                    DataGridView400.Rows.Clear()


                    ' The panel headings go back to their default captions.
                    TextBox22.Text = "Спецификация"
                    TextBox220.Text = "Дополнительное оборудование"
                    TextBox7.Text = "Ведомость объёмов работ"
                    '23-10-2020
                    ToolStripLabel3.Text = ""
                    ' Setting the toolbar combo's text to Nothing clears the selection shown in
                    ' it.
                    ToolStripComboBox2.Text = Nothing

                    ' RowCount compared with Nothing is compared with 0, so each grid is cleared
                    ' and hidden only when it has rows.
                    If DataGridView5.RowCount() <> Nothing Then
                        DataGridView5.Rows.Clear()
                        DataGridView5.Visible = False
                    End If

                    If DataGridView500.RowCount() <> Nothing Then
                        DataGridView500.Rows.Clear()
                        DataGridView500.Visible = False
                    End If

                    If DataGridView330.RowCount() <> Nothing Then
                        DataGridView330.Rows.Clear()
                        DataGridView330.Visible = False
                    End If

                    Try
                        ' The section fields are reset to empty and the sort counters to "0". They
                        ' have their own Try so that a failure here does not skip the clears
                        ' above.
                        PRAZDEL = ""
                        PRAZDELV = ""
                        PRAZDELgot = ""
                        PRAZDELVgot = ""
                        PSORT2 = "0"
                        PSORTV2 = "0"
                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' ToolStripLabel2 is shown only while the first tab is selected.
            If TabControl1.SelectedIndex = 0 Then
                ToolStripLabel2.Visible = True
            Else
                ToolStripLabel2.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        Try
            ' PerformClick runs Button26's Click handler, so this menu item does the same work as
            ' that button.
            Button26.PerformClick()
        Catch ex As Exception

        End Try

    End Sub
End Class

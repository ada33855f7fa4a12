' Loads one support record into the form when a brand is picked in ListBox3. It scans the Опора
' table of Form1's dataset for the row that matches that brand and the ListBox1 design. It then
' decodes that row's delimited text columns into the form's grids, combo boxes, text boxes,
' pictures and check boxes. Each column has its own format built from "^", "*", "+", "-" and "/"
' separators, and each section that decodes one sits in its own Try, so a malformed column stops
' only that section. Some sections depend on earlier ones: ComboBox30's post list feeds stoica,
' column 19 feeds the sketch choice, and the spec padding feeds the extra-parts grid.
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Windows.Forms
Partial Public Class База_данных
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the first Опора row whose brand (column 1) is the selected item and whose design
    ''' (column 11) is ListBox1's item with "!" removed, then fills every tab from it. Each section
    ''' has its own Try, so a bad field abandons only that section and the rest still load.
    ''' </summary>
    Private Sub ListBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox3.SelectedIndexChanged
        ' The outer Try catches whatever the section Trys do not, chiefly a failure in the row
        ' comparison itself. When that happens the remaining rows are never examined and nothing
        ' is reported to the user.
        Try
            ' The tab switch happens before the search, so the third tab (index 2) is shown even
            ' when no row matches and every control keeps the previous support's values.
            TabControl1.SelectedIndex = 2

            ' stoica is built by appending below, so it must be emptied here or the previous
            ' support's entries would be kept in front.
            stoica = ""
            ' ComboBox9's selection is dropped on every call, before the search. Nothing in this
            ' handler selects a new item in it.
            ComboBox9.SelectedItem = Nothing


            Dim i As Integer = 0
            ' Both sides of the brand test are Object, so "=" is resolved at run time and string
            ' values are compared as text. Because the test uses And rather than AndAlso, the
            ' ListBox1 side is evaluated on every row. With no design selected in ListBox1, the
            ' first row already fails and the outer Catch ends the handler.
            For i = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                ' The design name is compared with "!" stripped, the same text written to the grid
                ' below.
                If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = ListBox3.SelectedItem And Form1.Database1DataSet1.Опора.Rows(i).Item(11).ToString = ListBox1.SelectedItem.ToString.Replace("!", "") Then
                    ' The grid reset has its own Try, so a grid that refuses the row count does
                    ' not stop the post list, picture or later sections from loading.
                    Try
                        ' Clearing before setting RowCount makes the six rows blank, rather than
                        ' keeping values from the previous support beyond the ones rewritten
                        ' below.
                        DataGridView2.Rows.Clear()
                        ' Six rows, one for each of the fixed rows filled in the main section.
                        DataGridView2.RowCount = 6
                        ' Refresh repaints the grid at once with its six empty rows, before the
                        ' values are written.
                        DataGridView2.Refresh()
                    Catch ex As Exception
                    End Try

                    ' The post list is rebuilt from scratch. Later sections read ComboBox30's
                    ' items, so whatever this block manages to add is what stoica and the
                    ' first-post selection work from.
                    Try
                        ' Clearing first means a support with an empty column 4 still ends with an
                        ' empty list, rather than one showing the previous support's posts.
                        ComboBox30.Items.Clear()
                        ' Column 4 lists posts separated by "^", each at least "a*b", shown as "a
                        ' b". An entry without "*" fails at parts(1), leaving only the posts
                        ' before it.
                        Dim stoika() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(4).ToString.Split("^".ToCharArray)
                        ' An empty column 4 splits into one empty entry. That entry has no "*", so
                        ' it fails at once and the list stays empty.
                        Dim parts() As String
                        For t = 0 To stoika.Length - 1
                            parts = stoika(t).Split("*".ToCharArray)
                            ' Only the first two "*" fields are shown. For example, "A*B*C" is
                            ' listed as "A B" and C is dropped.
                            ComboBox30.Items.Add(parts(0) & " " & parts(1))
                        Next
                    Catch ex As Exception

                    End Try


                    ' The current images are captured before loading so they can be disposed once
                    ' the boxes no longer point at them. Without this, each new selection would
                    ' leave the old bitmap and its locked file behind.
                    Dim oldImage2 As Image = PictureBox2.Image
                    ' PictureBox3 normally holds the same Image object as PictureBox2, because
                    ' both are set from one load below. The dispose step relies on that.
                    Dim oldImage3 As Image = PictureBox3.Image
                    ' The path is put and column 13 joined with no separator added, so any
                    ' separator between them must already be part of one of the two values.
                    Try
                        ' Both boxes show the same file from put plus column 13. If loading fails,
                        ' both boxes and kartinka are cleared together. Image.FromFile keeps the
                        ' file locked while the image is in use.
                        Dim img As Image = Image.FromFile(put & Form1.Database1DataSet1.Опора.Rows(i).Item(13))
                        ' One Image object is shared by both boxes, so disposing it through either
                        ' box would blank both.
                        PictureBox2.Image = img
                        ' Assigning the same instance again avoids loading and locking the file a
                        ' second time.
                        PictureBox3.Image = img

                        ' kartinka is set only after both images have loaded.
                        kartinka = put & Form1.Database1DataSet1.Опора.Rows(i).Item(13)
                    Catch ex As Exception
                        ' The clearing steps have their own Try, so a failure while clearing
                        ' cannot reach the outer handler and stop the remaining sections.
                        Try

                            ' An empty kartinka is the state that goes with no picture. Whatever
                            ' reads it after this handler sees the two cases consistently.
                            kartinka = ""
                            PictureBox2.Image = Nothing
                            PictureBox3.Image = Nothing
                        Catch
                        End Try
                    End Try
                    ' If loading failed, PictureBox2 is now Nothing, so the old image differs from
                    ' it and is disposed. If the same image object were shown again, it would be
                    ' kept.
                    If oldImage2 IsNot Nothing AndAlso oldImage2 IsNot PictureBox2.Image Then oldImage2.Dispose()
                    ' The extra check against oldImage2 stops a second Dispose on the shared
                    ' object, which was already disposed on the previous line in the usual case
                    ' where both boxes held one image.
                    If oldImage3 IsNot Nothing AndAlso oldImage3 IsNot oldImage2 AndAlso oldImage3 IsNot PictureBox3.Image Then oldImage3.Dispose()

                    ' The main section writes label and value pairs into the six rows created
                    ' above. If that row count failed, the first cell write throws and this whole
                    ' section is skipped.
                    Try
                        'ГЛАВНАЯ ЧАСТЬ
                        NomerOpora = Form1.Database1DataSet1.Опора.Rows(i).Item(0)


                        ' Column 0 of DataGridView2 holds fixed captions and column 1 holds the
                        ' support's values, one property per row from 0 to 5.
                        DataGridView2.Item(0, 0).Value = "Типовой проект"
                        ' The design name is shown without "!", the same stripped text used to
                        ' match the row.
                        DataGridView2.Item(1, 0).Value = ListBox1.SelectedItem.ToString.Replace("!", "")

                        ' Row 1 holds the brand from column 1. The tab caption below reads it back
                        ' from this cell.
                        DataGridView2.Item(0, 1).Value = "Марка опоры"
                        DataGridView2.Item(1, 1).Value = Form1.Database1DataSet1.Опора.Rows(i).Item(1)

                        ' Row 2 holds the support type from column 2.
                        DataGridView2.Item(0, 2).Value = "Тип опоры"
                        DataGridView2.Item(1, 2).Value = Form1.Database1DataSet1.Опора.Rows(i).Item(2)
                        '----------------------------------------------
                        DataGridView2.Item(0, 3).Value = "Количество цепей, шт"
                        ' Column 3 is either a plain chain count or "count+flag". "2" shows 2 with
                        ' ComboBox13 index 0, "2+1" shows 2 with index 1, and any other suffix,
                        ' such as "2+0", gives index 2.
                        If Not Form1.Database1DataSet1.Опора.Rows(i).Item(3).ToString.Contains("+") Then
                            ' A value with no "+" is written as stored, and ComboBox13 is set to
                            ' index 0.
                            DataGridView2.Item(1, 3).Value = Form1.Database1DataSet1.Опора.Rows(i).Item(3)
                            ComboBox13.SelectedIndex = 0
                        Else
                            ' Splitting on "+" puts the count in parts(0) and the flag in
                            ' parts(1). For example, "2+1+3" gives parts(1) = "1" and index 1, and
                            ' "2+" gives an empty flag and index 2.
                            Dim parts() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(3).ToString.Split("+".ToCharArray)
                            ' Only the count before "+" goes into the grid, so "2+1" displays as
                            ' 2.
                            DataGridView2.Item(1, 3).Value = parts(0)
                            If parts(1) = "1" Then
                                ComboBox13.SelectedIndex = 1
                            Else
                                ComboBox13.SelectedIndex = 2
                            End If
                        End If
                        ' Row 4 holds column 9 and row 5 holds column 20, written as stored with
                        ' no parsing.
                        DataGridView2.Item(0, 4).Value = "Максимальный угол поворота, гр."
                        DataGridView2.Item(1, 4).Value = Form1.Database1DataSet1.Опора.Rows(i).Item(9)
                        DataGridView2.Item(0, 5).Value = "Номер листа типового проекта"
                        DataGridView2.Item(1, 5).Value = Form1.Database1DataSet1.Опора.Rows(i).Item(20)

                        ' The caption is built from the grid cell just written, so it always
                        ' matches the brand shown in row 1. If that cell write failed, this line
                        ' is never reached.
                        TabControl3.TabPages(1).Text = "и спецификация опоры " + DataGridView2.Item(1, 1).Value

                    Catch ex As Exception

                    End Try
                    ' The wire grids are filled from column 17. Both grids are cleared even when
                    ' the column is empty, so a support without wires shows none.
                    Try
                        ' Clearing DataGridView100 first means the row-count test further down
                        ' sees an empty grid, and row 0 is rebuilt with a fresh combo list.
                        DataGridView100.Rows.Clear()
                        ' DataGridView200 is cleared for the same reason, so its row 0 is also
                        ' rebuilt with a fresh list.
                        DataGridView200.Rows.Clear()
                        ' Column 17 holds two halves separated by "^": the first for
                        ' DataGridView100, the second for DataGridView200. Without a "^", reading
                        ' provod(1) fails. Then neither grid is filled and the selection-clearing
                        ' at the end of this block is skipped.
                        If Not Form1.Database1DataSet1.Опора.Rows(i).Item(17).ToString = "" Then
                            ' Only the first two "^" parts are used. For example, "a*b*c^d*e*f^g"
                            ' fills the grids from "a*b*c" and "d*e*f", and "g" is ignored.
                            Dim provod() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(17).ToString.Split("^".ToCharArray)
                            ' DNR100 is the half that goes to DataGridView100.
                            Dim DNR100 As String = provod(0)
                            ' DNR200 is the half that goes to DataGridView200.
                            Dim DNR200 As String = provod(1)
                            '----------------------------------------

                            Try 'первая ячейка таблицы 100
                                ' Each half is a flat "*"-separated list read in threes, one grid
                                ' row per triple. The loop bound is a Double, so leftovers are
                                ' ignored: 7 fields give a bound of 1.33 and two rows. An empty
                                ' half splits into one field, giving a bound of -0.67 and no rows.
                                Dim Str1() As String = DNR100.Split("*".ToCharArray)

                                For n = 0 To (Str1.Length / 3) - 1
                                    ' comb1 is reset on every pass, so each row updates only its
                                    ' own combo cell.
                                    Dim comb1 As DataGridViewComboBoxCell = Nothing
                                    ' Only the first row is built from scratch. Its combo cell
                                    ' lists every distinct name from column 1 of Провода_Ункомтех.
                                    ' Later rows are copies of row 0.
                                    If DataGridView100.RowCount = 0 Then
                                        ' Adding the first row creates the cell whose list the
                                        ' catalog loop fills. The assignment into comb1 below
                                        ' needs column 0 to be a combo column.
                                        DataGridView100.Rows.Add()

                                        ' The full Провода_Ункомтех table is scanned once per
                                        ' support, and only while building row 0.
                                        For t = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                            ' The per-row Try means a catalog row that cannot be
                                            ' read skips only that name, not the rest of the list.
                                            Try
                                                ' The cell is fetched again on every catalog row.
                                                ' Rows.Add above leaves it at index 0, so this is
                                                ' the same cell each time.
                                                comb1 = DataGridView100.Item(0, 0)
                                                ' The Contains check keeps the list free of
                                                ' duplicates. For example, five catalog rows that
                                                ' share one name add it once.
                                                If comb1.Items.Contains(Form1.Database1DataSet1.Провода_Ункомтех.Rows(t).Item(1).ToString) = False Then
                                                    comb1.Items.Add(Form1.Database1DataSet1.Провода_Ункомтех.Rows(t).Item(1).ToString)
                                                End If

                                            Catch ex As Exception

                                            End Try
                                        Next
                                    Else
                                        ' Each later triple adds exactly one row, so row n is the
                                        ' row for triple n and the writes below land on the new
                                        ' row.
                                        DataGridView100.Rows.AddCopy(0)
                                        ' comb1 points at the new row's own cell, so a name
                                        ' missing from its list is added to that row only.
                                        comb1 = DataGridView100.Rows(n).Cells(0)
                                    End If
                                    ' A combo cell value that is not among its items raises the
                                    ' grid's DataError event, so the stored name is added to the
                                    ' row's own list when missing.
                                    If comb1.Items.Contains(Str1(n * 3)) = False Then
                                        comb1.Items.Add(Str1(n * 3))
                                    End If
                                    ' The name goes into the combo column. The next two fields of
                                    ' the triple go into the plain columns 1 and 2.
                                    DataGridView100.Rows(n).Cells(0).Value = Str1(n * 3)
                                    ' Index n*3+1 always exists, because the loop bound drops any
                                    ' incomplete final triple.
                                    DataGridView100.Rows(n).Cells(1).Value = Str1((n * 3) + 1)
                                    DataGridView100.Rows(n).Cells(2).Value = Str1((n * 3) + 2)
                                Next
                            Catch ex As Exception
                            End Try

                            ' This block mirrors the DataGridView100 block for the second half.
                            ' Its own Try means a malformed second half keeps the rows already
                            ' shown in the first grid.
                            Try
                                ' Str1 is declared again in this separate Try block. The name is
                                ' reused but the array is independent of the first half's.
                                Dim Str1() As String = DNR200.Split("*".ToCharArray)

                                ' The same triple rule applies. For example, "x*1*2*y*3*4" gives
                                ' two rows, and an empty second half gives none.
                                For n = 0 To (Str1.Length / 3) - 1
                                    Dim comb1 As DataGridViewComboBoxCell = Nothing
                                    ' The test is on DataGridView200's own count, cleared above,
                                    ' so its row 0 gets its own catalog list.
                                    If DataGridView200.RowCount = 0 Then
                                        DataGridView200.Rows.Add()

                                        ' The names come from the same catalog table and the same
                                        ' column as for the first grid, so both grids offer one
                                        ' list.
                                        For t = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                            Try
                                                comb1 = DataGridView200.Item(0, 0)
                                                If comb1.Items.Contains(Form1.Database1DataSet1.Провода_Ункомтех.Rows(t).Item(1).ToString) = False Then
                                                    comb1.Items.Add(Form1.Database1DataSet1.Провода_Ункомтех.Rows(t).Item(1).ToString)
                                                End If

                                            Catch ex As Exception

                                            End Try
                                        Next
                                    Else
                                        ' Rows are appended in order, so the new row's index
                                        ' matches n, exactly as in the first grid.
                                        DataGridView200.Rows.AddCopy(0)
                                        comb1 = DataGridView200.Rows(n).Cells(0)
                                    End If
                                    ' A stored name that is not in the catalog is still accepted,
                                    ' by adding it to this row's list before the value is set.
                                    If comb1.Items.Contains(Str1(n * 3)) = False Then
                                        comb1.Items.Add(Str1(n * 3))
                                    End If

                                    ' The three fields are written in the same order as for the
                                    ' first grid: name, then two values.
                                    DataGridView200.Rows(n).Cells(0).Value = Str1(n * 3)
                                    DataGridView200.Rows(n).Cells(1).Value = Str1((n * 3) + 1)
                                    DataGridView200.Rows(n).Cells(2).Value = Str1((n * 3) + 2)
                                Next

                            Catch ex As Exception

                            End Try
                        End If
                        ' Dropping the selection and current cell leaves no row highlighted after
                        ' loading.
                        DataGridView100.ClearSelection()
                        DataGridView100.CurrentCell = Nothing
                        ' The second grid is deselected the same way, after both halves have been
                        ' filled.
                        DataGridView200.ClearSelection()
                        DataGridView200.CurrentCell = Nothing
                    Catch ex As Exception
                    End Try

                    Try
                        ' Column 5 is one value shared by every post. It is repeated in each
                        ' post's entry of stoica.
                        Dim Provd_100 As String = Form1.Database1DataSet1.Опора.Rows(i).Item(5)
                        ' Columns 6 and 7 hold one "^" part per post, matched by position, so post
                        ' t takes part t of each.
                        Dim Provd_100сtr() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(6).ToString.Split("^".ToCharArray)
                        Dim Provd_200stq() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(7).ToString.Split("^".ToCharArray)
                        ' Replacing "*" with "/" keeps a two-value column 8 entry as one field
                        ' inside stoica, whose fields are themselves joined by "*". Columns 6, 7
                        ' and 8 need at least as many "^" parts as there are posts; otherwise this
                        ' block stops with stoica only partly built.
                        Dim Provd_200stx() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(8).ToString.Replace("*", "/").Split("^".ToCharArray)
                        ' The loop runs over ComboBox30's items, so this block must follow the
                        ' post-list block. An empty list adds nothing and leaves stoica empty.
                        For t = 0 To ComboBox30.Items.Count - 1
                            If t = ComboBox30.Items.Count - 1 Then
                                ' Builds one "^"-separated entry per post, with no trailing "^".
                                ' For example, post "A B", column 5 "2", column 6 "x", column 7
                                ' "y" and column 8 "1*2" give "A B*2*x*y*1/2".
                                stoica = stoica + ComboBox30.Items(t) + "*" + Provd_100 + "*" + Provd_100сtr(t) + "*" + Provd_200stq(t) + "*" + Provd_200stx(t)
                            Else
                                ' Every post except the last gets a trailing "^". Two posts give
                                ' "P1*2*x1*y1*z1^P2*2*x2*y2*z2".
                                stoica = stoica + ComboBox30.Items(t) + "*" + Provd_100 + "*" + Provd_100сtr(t) + "*" + Provd_200stq(t) + "*" + Provd_200stx(t) + "^"
                            End If
                        Next
                        ' TextBox30 and TextBox31 are emptied only when stoica was built without
                        ' error, because a failure above skips these lines.
                        TextBox30.Text = ""
                        TextBox31.Text = ""
                        ' An empty stoica means the support has no posts, so the main information
                        ' grid is emptied.
                        If stoica = "" Then
                            ' This runs after the main section, so a support with no posts loses
                            ' the six rows just written.
                            DataGridView2.Rows.Clear()
                        End If
                    Catch ex As Exception

                    End Try


                    Try
                        ' Clearing the text first means setting the first item always counts as a
                        ' change, even when it matches the previous support. An empty list fails
                        ' at Items(0) and leaves the combo empty.
                        ComboBox30.Text = Nothing
                        ' This relies on the post-list block having filled ComboBox30. The item is
                        ' assigned as the Text.
                        ComboBox30.Text = ComboBox30.Items(0)
                    Catch ex As Exception

                    End Try

                    Try
                        ' ComboBox7 and DataGridView3 are cleared before column 16 is read. A
                        ' failure below leaves them empty rather than showing the previous
                        ' support.
                        ComboBox7.Items.Clear()
                        DataGridView3.Rows.Clear()
                        ' dopol is a field, so the raw column 16 text outlasts this call.
                        dopol = Form1.Database1DataSet1.Опора.Rows(i).Item(16)
                        If dopol <> "" Then
                            ' Column 16 is "^"-separated groups, each a name followed by triples.
                            ' Only the first group fills DataGridView3: "N*a*b*c*d*e*f" has 7
                            ' fields and gives (7-1)/3 = 2 rows. Every group's name goes to
                            ' ComboBox7.
                            Dim stoig() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(16).ToString.Split("^".ToCharArray)
                            ' Only group 0 is split for the grid. Its field 0 is the group name,
                            ' so it is not part of any triple.
                            Dim stoig_1() As String = stoig(0).Split("*".ToCharArray)
                            DataGridView3.RowCount = (stoig_1.Length - 1) / 3
                            ' The refresh shows the new row count before the values are written.
                            DataGridView3.Refresh()
                            Dim namer As Integer = 0
                            For namer = 0 To DataGridView3.RowCount - 1
                                ' The offsets start at +1 to skip the name field. Row 0 reads
                                ' fields 1, 2 and 3, and row 1 reads fields 4, 5 and 6.
                                DataGridView3.Item(0, namer).Value = stoig_1(namer * 3 + 1)
                                DataGridView3.Item(1, namer).Value = stoig_1(namer * 3 + 2)
                                ' Units are stored as "м2" and "м3" but shown with superscript
                                ' digits: "м2" appears as "м²" and "м3" as "м³".
                                DataGridView3.Item(2, namer).Value = stoig_1(namer * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                            Next
                            ' This loop covers every group, including group 0, so ComboBox7 has
                            ' one item per "^" part of column 16.
                            For m = 0 To stoig.Length - 1
                                Dim str() As String = stoig(m).Split("*".ToCharArray)
                                ' Drops everything up to and including the first "]", so "[x]Name"
                                ' is listed as "Name".
                                If str(0).Contains("]") Then
                                    str(0) = str(0).Remove(0, str(0).IndexOf("]") + 1)
                                End If

                                ' Names are added without a duplicate check, so two groups with
                                ' the same name appear twice.
                                ComboBox7.Items.Add(str(0))
                            Next

                            ' dopol is non-empty here, so the split produced at least one group
                            ' and Items(0) exists. The combo shows group 0's name, the group that
                            ' filled the grid.
                            ComboBox7.Text = ComboBox7.Items(0)
                        End If

                    Catch ex As Exception

                    End Try


                    Try
                        '******************************ТОЛЬКО ЧЕРТЕЖИ*****************

                        'Заземление
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "" Then ComboBox5.SelectedIndex = 0
                        ' Column 14 earthing codes map to ComboBox5 as "" to 0, ОП to 1, ОУП to 2,
                        ' ОУА to 3 and ОА to 4. An unknown code leaves the previous selection.
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОП" Then ComboBox5.SelectedIndex = 1
                        ' Each code is tested on its own line. The codes are distinct strings, so
                        ' at most one of these assignments applies.
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОУП" Then ComboBox5.SelectedIndex = 2
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОУА" Then ComboBox5.SelectedIndex = 3
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОА" Then ComboBox5.SelectedIndex = 4

                    Catch ex As Exception
                    End Try

                    Try
                        ' The column-count check guards against tables with 23 or fewer columns,
                        ' where reading Item(23) would throw.
                        If Form1.Database1DataSet1.Опора.Columns.Count > 23 Then
                            ' A DBNull or empty column 23 is derived from the type text in column
                            ' 2, ignoring case. It is 1 when the text contains "анкер" and 2 when
                            ' it contains "концев", with the later check winning if both appear.
                            ' The digits "0" to "4" set the index directly, and any other value
                            ' leaves it unchanged.
                            If Not Form1.Database1DataSet1.Опора.Rows(i).Item(23) Is DBNull.Value Then
                                ' An empty column 23 is handled the same way as DBNull in the Else
                                ' branch below.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "" Then
                                    ComboBox12.SelectedIndex = 0
                                    ' The test uses a lower-case copy of the type text, so
                                    ' capitalised spellings in column 2 still match "анкер".
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(2).ToString.ToLower.Contains("анкер") = True Then
                                        ComboBox12.SelectedIndex = 1
                                    End If
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(2).ToString.ToLower.Contains("концев") = True Then
                                        ComboBox12.SelectedIndex = 2
                                    End If

                                Else
                                    ' The five digit tests are independent. Only an exact match
                                    ' sets the index, so "01" or " 1" leaves ComboBox12 as it was.
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "0" Then ComboBox12.SelectedIndex = 0
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "1" Then ComboBox12.SelectedIndex = 1
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "2" Then ComboBox12.SelectedIndex = 2
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "3" Then ComboBox12.SelectedIndex = 3
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "4" Then ComboBox12.SelectedIndex = 4
                                End If
                            Else
                                ' The DBNull branch repeats the derivation used for an empty
                                ' value.
                                ComboBox12.SelectedIndex = 0
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(2).ToString.ToLower.Contains("анкер") = True Then
                                    ComboBox12.SelectedIndex = 1
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(2).ToString.ToLower.Contains("концев") = True Then
                                    ComboBox12.SelectedIndex = 2
                                End If

                            End If
                        End If

                    Catch ex As Exception
                    End Try


                    Try
                        ' Column 24 is "code*qty" pairs, where a code is one catalog number or an
                        ' inclusive "from-to" range. Each "Фундамент" catalog row is added at most
                        ' once, for the first pair it matches. Rows follow catalog order, not
                        ' column 24 order. For example, "5-7*2" with catalog numbers 5, 6 and 7
                        ' adds three rows, each with quantity 2.
                        DataGridView8.RowCount = 0
                        ' Column 24 is checked for DBNull first. Comparing DBNull with "" on the
                        ' next line would not give a usable result.
                        If Not Form1.Database1DataSet1.Опора.Rows(i).Item(24) Is DBNull.Value Then
                            If Form1.Database1DataSet1.Опора.Rows(i).Item(24) <> "" Then
                                ' The codes and quantities alternate in one "*" list. For example,
                                ' "3*1*5-7*2" is code 3 with quantity 1, then range 5-7 with
                                ' quantity 2.
                                Dim fundam() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(24).ToString.Split("*".ToCharArray)
                                Try
                                    ' The outer loop is over the catalog, not over column 24,
                                    ' which is why the grid follows catalog order.
                                    For c = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                        ' Only catalog rows whose column 6 is "Фундамент" are
                                        ' considered. All others are passed over without checking
                                        ' the codes.
                                        If Form1.Database1DataSet1.Каталог.Rows(c).Item(6) = "Фундамент" Then
                                            ' The pair count is a Double bound, so with an odd
                                            ' field count the last code is ignored: 3 fields give
                                            ' a bound of 0.5, so only k = 0 runs.
                                            For k = 0 To (fundam.Length / 2) - 1
                                                ' A code with no "-" must equal catalog column 0
                                                ' exactly.
                                                If Not fundam(2 * k).Contains("-") Then
                                                    If fundam(2 * k) = Form1.Database1DataSet1.Каталог.Rows(c).Item(0) Then
                                                        DataGridView8.Rows.Add()
                                                        ' Column 0 gets the grid's row count as text, a
                                                        ' running number for the rows.
                                                        DataGridView8.Item(0, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                                                        ' Columns 1, 2 and 10 of the catalog row are copied
                                                        ' into grid columns 1, 2 and 3. The quantity from
                                                        ' column 24 goes into grid column 4.
                                                        DataGridView8.Item(1, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(c).Item(1)
                                                        DataGridView8.Item(2, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(c).Item(2)
                                                        DataGridView8.Item(3, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(c).Item(10)
                                                        DataGridView8.Item(4, DataGridView8.RowCount - 1).Value = fundam(2 * k + 1)
                                                        ' Exit For leaves only the k loop, so the scan moves
                                                        ' on to the next catalog row.
                                                        Exit For
                                                    End If
                                                Else
                                                    ' CInt fails on a non-numeric bound. The inner Try
                                                    ' then ends the scan, keeping the rows already
                                                    ' added.
                                                    Dim fundam1() As String = fundam(2 * k).Split("-".ToCharArray)
                                                    ' Both range ends are inclusive, and And evaluates
                                                    ' both tests. A reversed range such as "7-5" can
                                                    ' match no catalog number.
                                                    If CInt(fundam1(0)) <= CInt(Form1.Database1DataSet1.Каталог.Rows(c).Item(0)) _
                                                        And CInt(fundam1(1)) >= CInt(Form1.Database1DataSet1.Каталог.Rows(c).Item(0)) Then
                                                        ' Range matches are added exactly like single-code
                                                        ' matches, with the quantity taken from the pair
                                                        ' that matched.
                                                        DataGridView8.Rows.Add()
                                                        DataGridView8.Item(0, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                                                        DataGridView8.Item(1, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(c).Item(1)
                                                        DataGridView8.Item(2, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(c).Item(2)
                                                        DataGridView8.Item(3, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(c).Item(10)
                                                        DataGridView8.Item(4, DataGridView8.RowCount - 1).Value = fundam(2 * k + 1)
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    Catch ex As Exception
                    End Try


                    Try
                        ' Column 15 is either empty or exactly two "*"-separated values. Any other
                        ' shape leaves the previous controls unchanged.
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(15) = "" Then
                            ComboBox6.SelectedIndex = 0
                            TextBox25.Text = ""
                            TextBox26.Text = ""
                        Else
                            ' For example, "300*450" sets ComboBox6 to index 1, TextBox25 to "300"
                            ' and TextBox26 to "450".
                            Dim chastiOttyazhki() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(15).ToString.Split("*".ToCharArray)
                            If chastiOttyazhki.Length = 2 Then
                                ComboBox6.SelectedIndex = 1
                                TextBox25.Text = chastiOttyazhki(0)
                                TextBox26.Text = chastiOttyazhki(1)
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' Column 19 is empty, a bare "1", "k*len" or "k*len*k2*len2". Lengths are
                        ' divided by 1000, so "1*2500" puts 2.5 in TextBox28, shown with the
                        ' current culture's decimal separator. A bare value other than "1", or a
                        ' field count other than 2 or 4, leaves the controls as they were.
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(19) = "" Then
                            ' An empty column 19 sets both combos to index 0 and both lengths to
                            ' "1".
                            ComboBox10.SelectedIndex = 0
                            TextBox28.Text = "1"
                            ComboBox11.SelectedIndex = 0
                            TextBox10.Text = "1"

                        Else
                            If Not Form1.Database1DataSet1.Опора.Rows(i).Item(19).ToString.Contains("*") Then
                                ' A bare "1" selects index 1 in both combos and sets both lengths
                                ' to "1".
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(19) = "1" Then
                                    ComboBox10.SelectedIndex = 1
                                    TextBox28.Text = "1"
                                    ComboBox11.SelectedIndex = 1
                                    TextBox10.Text = "1"
                                End If
                            Else
                                Dim razmeryStoiki() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(19).ToString.Split("*".ToCharArray)
                                If razmeryStoiki.Length = 2 Or razmeryStoiki.Length = 4 Then
                                    ' The first code maps "0", "1" and "2" to ComboBox10 indexes 0
                                    ' to 2. Any other code leaves the index unchanged.
                                    If razmeryStoiki(0) = "0" Then ComboBox10.SelectedIndex = 0
                                    If razmeryStoiki(0) = "1" Then ComboBox10.SelectedIndex = 1
                                    If razmeryStoiki(0) = "2" Then ComboBox10.SelectedIndex = 2
                                    ' The string is converted to a number before dividing, so a
                                    ' non-numeric length throws and the rest of this block is
                                    ' skipped.
                                    TextBox28.Text = razmeryStoiki(1) / 1000
                                    ' In the two-part form, the second combo follows the same code
                                    ' and TextBox10 copies the first length. Code "2" leaves
                                    ' ComboBox11 unchanged.
                                    If razmeryStoiki.Length = 2 Then
                                        If razmeryStoiki(0) = "0" Then ComboBox11.SelectedIndex = 0
                                        If razmeryStoiki(0) = "1" Then ComboBox11.SelectedIndex = 1
                                        TextBox10.Text = TextBox28.Text
                                    End If
                                End If
                                ' The four-part form takes its second code and length from fields
                                ' 2 and 3. For example, "2*2500*1*3000" gives ComboBox10 index 2,
                                ' TextBox28 2.5, ComboBox11 index 1 and TextBox10 3.
                                If razmeryStoiki.Length = 4 Then
                                    If razmeryStoiki(2) = "0" Then ComboBox11.SelectedIndex = 0
                                    If razmeryStoiki(2) = "1" Then ComboBox11.SelectedIndex = 1
                                    ' Only codes "0" and "1" set ComboBox11 here, matching the
                                    ' two-part rule above.
                                    TextBox10.Text = razmeryStoiki(3) / 1000
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    ' Every sketch is hidden first so that at most one is visible after the
                    ' branches below.
                    Try
                        '*********Общий раздел*****
                        PictureBox_1.Visible = False
                        ' Every sketch is hidden unconditionally. A support that matches none of
                        ' the branches below ends with no sketch, rather than the previous one.
                        PictureBox_1K.Visible = False
                        PictureBox_1T.Visible = False
                        PictureBox_2.Visible = False
                        PictureBox_2K.Visible = False
                        PictureBox_2T.Visible = False
                        PictureBox_2TK.Visible = False
                        PictureBox_3.Visible = False
                        PictureBox_3K.Visible = False
                        PictureBox_3T.Visible = False
                        PictureBox_3TK.Visible = False
                        PictureBox_4.Visible = False
                        PictureBox_4K.Visible = False
                        PictureBox_4T.Visible = False
                        PictureBox_5.Visible = False
                        PictureBox_5K.Visible = False
                        PictureBox_6.Visible = False
                        PictureBox_6K.Visible = False
                        PictureBox_7.Visible = False
                        PictureBox_7K.Visible = False
                        PictureBox_8.Visible = False
                        PictureBox_8K.Visible = False
                        PictureBox_9.Visible = False
                        PictureBox_9K.Visible = False
                        PictureBox_10.Visible = False
                        PictureBox_10K.Visible = False
                        PictureBox_10T.Visible = False
                        PictureBox_10TK.Visible = False
                        PictureBox_11.Visible = False
                        PictureBox_11K.Visible = False
                        PictureBox_11T.Visible = False
                        PictureBox_11TK.Visible = False
                        PictureBox_12.Visible = False
                        PictureBox_12K.Visible = False
                        PictureBox_12T.Visible = False
                        PictureBox_12TK.Visible = False
                        PictureBox_13.Visible = False
                        PictureBox_13K.Visible = False

                        ' The four labels are reset to black here. Nothing in this handler sets
                        ' another colour.
                        Label43.ForeColor = Color.Black
                        Label34.ForeColor = Color.Black
                        Label32.ForeColor = Color.Black
                        Label45.ForeColor = Color.Black
                        ' The first "^" part of column 8 gives the arm lengths. "1200*1500" gives
                        ' 1200 and 1500, a single value gives both the same, and an empty part
                        ' leaves both at 0. A non-numeric part ends this block with every sketch
                        ' hidden.
                        Dim L_Arm_Gl As String = Form1.Database1DataSet1.Опора.Rows(i).Item(8).ToString.Replace("*", "/")
                        ' The "*" inside a part was already turned into "/", so splitting on "^"
                        ' keeps each part whole.
                        Dim Arm_Gl_Split() As String = L_Arm_Gl.Split("^".ToCharArray)
                        Dim L_arm_1 As Double = 0
                        Dim L_arm_2 As Double = 0
                        If Not Arm_Gl_Split(0) = "" Then
                            If Arm_Gl_Split(0).Contains("/") Then
                                Dim Arm_1() As String = Arm_Gl_Split(0).Split("/".ToCharArray)
                                ' Only the first two "/" fields are used. For example,
                                ' "1200/1500/900" still gives arms of 1200 and 1500.
                                L_arm_1 = Arm_1(0)
                                L_arm_2 = Arm_1(1)
                            Else
                                ' A single value such as "1800" is used for both arms.
                                L_arm_1 = Arm_Gl_Split(0) 'Ln-h=
                                L_arm_2 = Arm_Gl_Split(0)
                            End If
                        End If
                        ' Converts TextBox28 back to millimetres, so this block must run after the
                        ' column 19 block fills TextBox28. For example, "2.5" gives 2500. If that
                        ' block failed, the value and ComboBox10 are still those of the previously
                        ' selected support.
                        Dim L_tros_Gl As Double = TextBox28.Text * 1000
                        ' Tipopora is column 5, the same value repeated in each stoica entry. It
                        ' is copied to TextBox27 in most branches below.
                        Dim Tipopora As String = Form1.Database1DataSet1.Опора.Rows(i).Item(5)


                        ' When column 18 is empty, the sketch is chosen from column 5 and the arm
                        ' lengths. Zero arms always give sketch 1. Type "2" needs a nonzero first
                        ' arm, and type "3" needs either arm nonzero. Any other type with nonzero
                        ' arms shows no sketch.
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(18) = "" Then
                            '----------------------------------------------------
                            If L_arm_1 = 0 And L_arm_2 = 0 Then
                                ' With no arms, the type goes to TextBox27 and every arm and
                                ' second-length control is hidden.
                                TextBox27.Text = Tipopora
                                ' Index 0 of ComboBox2 is the layout without arms.
                                ComboBox2.SelectedIndex = 0
                                Label43.Visible = False
                                TextBox32.Visible = False
                                TextBox33.Visible = False
                                Label40.Visible = False
                                Label42.Visible = False
                                TextBox34.Visible = False
                                Label44.Visible = False
                                Label45.Visible = False
                                ComboBox11.Visible = False
                                TextBox10.Visible = False
                                ' ComboBox10 picks the drawing variant: index 0 is the plain
                                ' picture, 1 the K picture and 2 the T picture. An index of -1
                                ' shows none.
                                If ComboBox10.SelectedIndex = 0 Then
                                    PictureBox_1.Visible = True
                                End If
                                If ComboBox10.SelectedIndex = 1 Then
                                    PictureBox_1K.Visible = True
                                End If
                                If ComboBox10.SelectedIndex = 2 Then
                                    PictureBox_1T.Visible = True
                                End If
                            End If
                            '-----------------2-----------------------------------
                            If Tipopora = "2" And Not L_arm_1 = 0 Then

                                ' TextBox27 gets the literal "2" here rather than Tipopora, though
                                ' the two are equal in this branch.
                                TextBox27.Text = "2"
                                ComboBox2.SelectedIndex = 1
                                Label43.Visible = True
                                Label43.Text = "Длина подкоса, мм:"
                                TextBox32.Visible = True
                                ' The arm length is written from a Double, so "1200.0" in the
                                ' column shows as "1200".
                                TextBox32.Text = L_arm_1
                                TextBox33.Visible = False
                                Label40.Visible = False
                                Label42.Visible = False
                                TextBox34.Visible = False

                                ' An arm at least as long as the cable length gives sketch 2 and
                                ' shows the second length settings. For example, arm 2500 against
                                ' 2500 gives sketch 2, while 2400 gives sketch 1 with those
                                ' settings hidden.
                                If L_arm_1 >= L_tros_Gl Then
                                    ' These four controls are shown only when the arm reaches the
                                    ' cable length, because only then does the second length
                                    ' apply.
                                    Label44.Visible = True
                                    Label45.Visible = True
                                    ComboBox11.Visible = True
                                    TextBox10.Visible = True
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_2.Visible = True 'LN-h=
                                    End If
                                    If ComboBox10.SelectedIndex = 1 Then
                                        PictureBox_2K.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 2 Then
                                        ' The T variant is split again by ComboBox11: index 0
                                        ' gives the T picture and any other index gives the TK
                                        ' picture.
                                        If ComboBox11.SelectedIndex = 0 Then
                                            PictureBox_2T.Visible = True
                                        Else
                                            PictureBox_2TK.Visible = True
                                        End If
                                    End If
                                Else
                                    ' A short arm hides the second-length controls, and sketch 1
                                    ' is drawn even though the support is type 2.
                                    Label44.Visible = False
                                    Label45.Visible = False
                                    ComboBox11.Visible = False
                                    TextBox10.Visible = False
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_1.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 1 Then
                                        PictureBox_1K.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 2 Then
                                        PictureBox_1T.Visible = True
                                    End If
                                End If
                            End If
                            '--------------3-----------------------------------------------
                            If Tipopora = "3" And (Not L_arm_1 = 0 Or Not L_arm_2 = 0) Then

                                ' This branch runs for type "3" whenever at least one arm is
                                ' nonzero. For example, arms 0 and 1500 still select it.
                                TextBox27.Text = "3"
                                ComboBox2.SelectedIndex = 2
                                Label43.Visible = True
                                Label43.Text = "Длина подкоса №1, мм / №2, мм:"
                                TextBox32.Visible = True
                                ' Both arm lengths are shown, in TextBox32 and TextBox33.
                                TextBox32.Text = L_arm_1
                                TextBox33.Visible = True
                                TextBox33.Text = L_arm_2
                                Label40.Visible = True
                                Label42.Visible = False
                                TextBox34.Visible = False
                                ' Both arms at least the cable length give sketch 3, both shorter
                                ' give sketch 1, and one of each gives sketch 2.
                                If L_arm_1 >= L_tros_Gl And L_arm_2 >= L_tros_Gl Then
                                    ' With both arms long enough, the second-length controls are
                                    ' shown and sketch 3 is used.
                                    Label44.Visible = True
                                    Label45.Visible = True
                                    ComboBox11.Visible = True
                                    TextBox10.Visible = True
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_3.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 1 Then
                                        PictureBox_3K.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 2 Then
                                        If ComboBox11.SelectedIndex = 0 Then
                                            PictureBox_3T.Visible = True
                                        Else
                                            PictureBox_3TK.Visible = True
                                        End If
                                    End If
                                Else
                                    If L_arm_1 < L_tros_Gl And L_arm_2 < L_tros_Gl Then
                                        Label44.Visible = False
                                        Label45.Visible = False
                                        ComboBox11.Visible = False
                                        TextBox10.Visible = False
                                        If ComboBox10.SelectedIndex = 0 Then
                                            PictureBox_1.Visible = True
                                        End If
                                        If ComboBox10.SelectedIndex = 1 Then
                                            PictureBox_1K.Visible = True
                                        End If
                                        If ComboBox10.SelectedIndex = 2 Then
                                            PictureBox_1T.Visible = True
                                        End If
                                    Else
                                        ' Reaching here means exactly one arm is at least the
                                        ' cable length, so the single-arm sketch 2 and its
                                        ' controls are used.
                                        Label44.Visible = True
                                        Label45.Visible = True
                                        ComboBox11.Visible = True
                                        TextBox10.Visible = True
                                        If ComboBox10.SelectedIndex = 0 Then
                                            PictureBox_2.Visible = True
                                        End If
                                        If ComboBox10.SelectedIndex = 1 Then
                                            PictureBox_2K.Visible = True
                                        End If
                                        If ComboBox10.SelectedIndex = 2 Then
                                            If ComboBox11.SelectedIndex = 0 Then
                                                PictureBox_2T.Visible = True
                                            Else
                                                PictureBox_2TK.Visible = True
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' A "code*value" column 18 picks the layout by code. The ComboBox2
                            ' index is 3 for code 2, 5 for 1, 6 for 0, 7 for 4, 9 for 5, 10 for 7,
                            ' 12 for 9 and 13 for 8. Any other code shows no sketch.
                            If Form1.Database1DataSet1.Опора.Rows(i).Item(18).ToString.Contains("*") Then
                                ' Only the first two "*" fields are read. variantRazmer(0) is the
                                ' code and variantRazmer(1) is the value written to one of the
                                ' boxes.
                                Dim variantRazmer() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(18).ToString.Split("*".ToCharArray)
                                '------------------------------------------------------
                                If variantRazmer(0) = "2" Then
                                    ' Code 2 puts the literal "1" in TextBox27 instead of
                                    ' Tipopora.
                                    TextBox27.Text = "1"
                                    ComboBox2.SelectedIndex = 3
                                    Label43.Visible = True
                                    Label43.Text = "Длина траверсы, мм:"
                                    TextBox32.Visible = True
                                    ' The traverse length comes from column 18, not from the arm
                                    ' lengths of column 8.
                                    TextBox32.Text = variantRazmer(1)
                                    TextBox33.Visible = False
                                    Label40.Visible = False
                                    Label42.Visible = False
                                    TextBox34.Visible = False
                                    Label44.Visible = False
                                    Label45.Visible = False
                                    ComboBox11.Visible = False
                                    TextBox10.Visible = False
                                    ' Code 2 has three variants keyed by ComboBox10. Codes 1, 4,
                                    ' 5, 8 and the plain code 3 have only two: index 0 gives the
                                    ' plain picture and any other index gives the K picture.
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_4.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 1 Then
                                        PictureBox_4K.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 2 Then
                                        PictureBox_4T.Visible = True
                                    End If
                                End If
                                ' The code tests are separate Ifs, but variantRazmer(0) can equal
                                ' only one code, so at most one branch runs.
                                If variantRazmer(0) = "1" Then
                                    TextBox27.Text = Tipopora 'RV-h=
                                    ComboBox2.SelectedIndex = 5
                                    Label43.Visible = True
                                    Label43.Text = "Длина консоли, мм:"
                                    TextBox32.Visible = True
                                    ' Code 1 shows the column 18 value as the console length, with
                                    ' only one box visible.
                                    TextBox32.Text = variantRazmer(1)
                                    TextBox33.Visible = False
                                    Label40.Visible = False
                                    Label42.Visible = False
                                    TextBox34.Visible = False
                                    Label44.Visible = False
                                    Label45.Visible = False
                                    ComboBox11.Visible = False
                                    TextBox10.Visible = False
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_6.Visible = True
                                    Else
                                        PictureBox_6K.Visible = True
                                    End If

                                End If
                                '-------------------------------------------------------
                                If variantRazmer(0) = "0" Then
                                    ' Code 0 uses the same sketch 2 family as a long single arm,
                                    ' but always shows the second-length controls.
                                    TextBox27.Text = Tipopora 'LN-h=
                                    ComboBox2.SelectedIndex = 6
                                    Label43.Visible = True
                                    Label43.Text = "Длина подкоса, мм:"
                                    TextBox32.Visible = True
                                    ' The arm length here is the column 18 value, not L_arm_1.
                                    TextBox32.Text = variantRazmer(1)
                                    TextBox33.Visible = False
                                    Label40.Visible = False
                                    Label42.Visible = False
                                    TextBox34.Visible = False
                                    Label44.Visible = True
                                    Label45.Visible = True
                                    ComboBox11.Visible = True
                                    TextBox10.Visible = True
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_2.Visible = True 'LN-h=
                                    End If
                                    If ComboBox10.SelectedIndex = 1 Then
                                        PictureBox_2K.Visible = True 'LNK-h=
                                    End If
                                    If ComboBox10.SelectedIndex = 2 Then
                                        If ComboBox11.SelectedIndex = 0 Then
                                            PictureBox_2T.Visible = True
                                        Else
                                            PictureBox_2TK.Visible = True
                                        End If
                                    End If
                                End If
                                '-------------------------------

                                If variantRazmer(0) = "4" Then
                                    ' Code 4 uses ComboBox2 index 7 and sketch 7.
                                    TextBox27.Text = Tipopora 'RV-h=
                                    ComboBox2.SelectedIndex = 7
                                    Label43.Visible = True
                                    Label43.Text = "L между стойками, мм / траверсы, мм:"
                                    TextBox32.Visible = True
                                    ' For codes 4, 5 and 8, the first box shows L_arm_1 from
                                    ' column 8 and the column 18 value goes in the second box.
                                    ' Code 7 instead shows both arms and puts the value in the
                                    ' angle box.
                                    TextBox32.Text = L_arm_1
                                    TextBox33.Visible = True
                                    TextBox33.Text = variantRazmer(1)
                                    Label40.Visible = True
                                    Label42.Visible = False
                                    TextBox34.Visible = False
                                    Label44.Visible = False
                                    Label45.Visible = False
                                    ComboBox11.Visible = False
                                    TextBox10.Visible = False
                                    If ComboBox10.SelectedIndex = 0 Then
                                        ' ComboBox10 index 0 shows sketch 7, and any other index
                                        ' shows 7K.
                                        PictureBox_7.Visible = True
                                    Else
                                        PictureBox_7K.Visible = True
                                    End If
                                End If
                                '------------------------------------
                                If variantRazmer(0) = "5" Then
                                    ' Code 5 fills its boxes like code 4 but uses ComboBox2 index
                                    ' 9 and sketch 9.
                                    TextBox27.Text = Tipopora
                                    ComboBox2.SelectedIndex = 9
                                    Label43.Visible = True
                                    Label43.Text = "L1,2 между стойками, мм / траверсы, мм:"
                                    TextBox32.Visible = True
                                    TextBox32.Text = L_arm_1
                                    TextBox33.Visible = True
                                    TextBox33.Text = variantRazmer(1)
                                    Label40.Visible = True
                                    Label42.Visible = False
                                    TextBox34.Visible = False
                                    Label44.Visible = False
                                    Label45.Visible = False
                                    ComboBox11.Visible = False
                                    TextBox10.Visible = False
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_9.Visible = True
                                    Else
                                        PictureBox_9K.Visible = True
                                    End If
                                End If
                                '--------------------------------------------
                                If variantRazmer(0) = "7" Then
                                    ' Code 7 is the only layout that shows the angle box,
                                    ' TextBox34, and its label.
                                    TextBox27.Text = Tipopora 'KN-h=
                                    ComboBox2.SelectedIndex = 10
                                    Label43.Visible = True
                                    Label43.Text = "L подкоса №1, мм / №2, мм / Угол, гр.:"
                                    TextBox32.Visible = True
                                    TextBox32.Text = L_arm_1
                                    TextBox33.Visible = True
                                    TextBox33.Text = L_arm_2
                                    Label40.Visible = True
                                    Label42.Visible = True
                                    TextBox34.Visible = True
                                    ' For example, "7*45" puts 45 in the angle box while the arm
                                    ' boxes show L_arm_1 and L_arm_2 from column 8.
                                    TextBox34.Text = variantRazmer(1)
                                    Label44.Visible = True
                                    Label45.Visible = True
                                    ComboBox11.Visible = True
                                    TextBox10.Visible = True
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_10.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 1 Then
                                        PictureBox_10K.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 2 Then
                                        If ComboBox11.SelectedIndex = 0 Then
                                            PictureBox_10T.Visible = True
                                        Else
                                            PictureBox_10TK.Visible = True
                                        End If
                                    End If
                                End If
                                '-----------------------------
                                If variantRazmer(0) = "9" Then
                                    ' Code 9 shows one arm length and the column 18 value in the
                                    ' second box. It also shows the second-length controls.
                                    TextBox27.Text = Tipopora 'KNR-h=
                                    ComboBox2.SelectedIndex = 12
                                    Label43.Visible = True
                                    Label43.Text = "L подкоса №1,2, мм / S, мм:"
                                    TextBox32.Visible = True
                                    TextBox32.Text = L_arm_1
                                    TextBox33.Visible = True
                                    TextBox33.Text = variantRazmer(1)
                                    Label40.Visible = True
                                    Label42.Visible = False
                                    TextBox34.Visible = False
                                    Label44.Visible = True
                                    Label45.Visible = True
                                    ComboBox11.Visible = True
                                    TextBox10.Visible = True
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_12.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 1 Then
                                        PictureBox_12K.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 2 Then
                                        If ComboBox11.SelectedIndex = 0 Then
                                            PictureBox_12T.Visible = True
                                        Else
                                            PictureBox_12TK.Visible = True
                                        End If
                                    End If
                                End If
                                '------------------------------------
                                If variantRazmer(0) = "8" Then
                                    ' Code 8 uses ComboBox2 index 13 and sketch 13. The
                                    ' second-length controls are hidden.
                                    TextBox27.Text = Tipopora 'RN-h=
                                    ComboBox2.SelectedIndex = 13
                                    Label43.Visible = True
                                    Label43.Text = "L между стойками, мм / L подкоса, мм:"
                                    TextBox32.Visible = True
                                    TextBox32.Text = L_arm_1
                                    TextBox33.Visible = True
                                    TextBox33.Text = variantRazmer(1)
                                    Label40.Visible = True
                                    Label42.Visible = False
                                    TextBox34.Visible = False
                                    Label44.Visible = False
                                    Label45.Visible = False
                                    ComboBox11.Visible = False
                                    TextBox10.Visible = False
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_13.Visible = True
                                    Else
                                        PictureBox_13K.Visible = True
                                    End If
                                End If
                                '-----------------------------------------------
                            Else
                                ' A column 18 value without "*" is a bare code: 10 gives ComboBox2
                                ' index 8, 3 gives index 4, and 6 gives index 11. For code 10,
                                ' ComboBox10 index 2 shows no sketch.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(18).ToString = "10" Then
                                    ' Bare code 10 shows only L_arm_1 and hides all second-length
                                    ' controls.
                                    TextBox27.Text = Tipopora
                                    ComboBox2.SelectedIndex = 8
                                    Label43.Visible = True
                                    Label43.Text = "L между стойками, мм:"
                                    TextBox32.Visible = True
                                    TextBox32.Text = L_arm_1
                                    TextBox33.Visible = False
                                    Label40.Visible = False
                                    Label42.Visible = False
                                    TextBox34.Visible = False
                                    Label44.Visible = False
                                    Label45.Visible = False
                                    ComboBox11.Visible = False
                                    TextBox10.Visible = False
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_8.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 1 Then
                                        PictureBox_8K.Visible = True
                                    End If

                                End If
                                ' Code 3 does not set Label44, Label45, ComboBox11 or TextBox10,
                                ' so they keep the visibility left by the previous selection.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(18).ToString = "3" Then
                                    TextBox27.Text = Tipopora
                                    ComboBox2.SelectedIndex = 4
                                    Label43.Visible = True
                                    Label43.Text = "Длина подкоса, мм:"
                                    TextBox32.Visible = True
                                    TextBox32.Text = L_arm_1
                                    TextBox33.Visible = False
                                    Label40.Visible = False
                                    Label42.Visible = False
                                    TextBox34.Visible = False
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_5.Visible = True 'LNR-h=
                                    Else
                                        PictureBox_5K.Visible = True 'LNKR-h=
                                    End If

                                End If
                                ' Code 6 shows both arm lengths and the second-length controls,
                                ' and draws sketch 11.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(18).ToString = "6" Then
                                    TextBox27.Text = Tipopora
                                    ComboBox2.SelectedIndex = 11
                                    Label43.Visible = True
                                    Label43.Text = "Длина подкоса №1, мм / №2, мм:"
                                    TextBox32.Visible = True
                                    TextBox32.Text = L_arm_1
                                    TextBox33.Visible = True
                                    TextBox33.Text = L_arm_2
                                    Label40.Visible = True
                                    Label42.Visible = False
                                    TextBox34.Visible = False
                                    Label44.Visible = True
                                    Label45.Visible = True
                                    ComboBox11.Visible = True
                                    TextBox10.Visible = True
                                    If ComboBox10.SelectedIndex = 0 Then
                                        PictureBox_11.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 1 Then
                                        PictureBox_11K.Visible = True
                                    End If
                                    If ComboBox10.SelectedIndex = 2 Then
                                        ' As elsewhere, ComboBox11 splits the T variant: index 0
                                        ' gives 11T and any other index gives 11TK.
                                        If ComboBox11.SelectedIndex = 0 Then
                                            PictureBox_11T.Visible = True
                                        Else
                                            PictureBox_11TK.Visible = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        '*********************************************ТАБЛИЦА СПЕЦИФИКАЦИИ*******
                        DataGridView1.Rows.Clear()
                        ' spec is a field, so the raw column 12 text, after any padding below,
                        ' remains available after this call.
                        spec = Form1.Database1DataSet1.Опора.Rows(i).Item(12)
                        ' spec12 is used only to count sections. The padded spec is split again in
                        ' the next block.
                        Dim spec12() As String = spec.Split("^".ToCharArray)
                        ' A spec with only four "^" sections gets two empty ones appended. For
                        ' example, "a^b^c^d" becomes "a^b^c^d^^", which splits into six. The
                        ' extra-parts block below reads section 4 only when there are exactly six
                        ' sections, so this must run before it.
                        If spec12.Length = 4 Then
                            spec = spec & "^^"
                        End If
                        ' This handler never fills ComboBox4's items. If the list is empty,
                        ' Items(0) throws and the block ends with DataGridView1 cleared.
                        ComboBox4.Text = Nothing
                        ' Same clear-then-set step as for ComboBox30, so the first spec item is
                        ' applied even if it was already shown.
                        ComboBox4.Text = ComboBox4.Items(0)

                    Catch ex As Exception

                    End Try

                    ' This block reads spec as left by the previous block. If that block failed
                    ' before the padding, a four-section spec has no section 4 and no extra parts
                    ' are shown.
                    Try
                        '****************************************
                        DataGridView7.Rows.Clear()
                        ' Section 4 of the spec holds extra parts as "*"-separated fours, one grid
                        ' row per four. For example, 8 fields give 2 rows.
                        Dim Spec_prov() As String = spec.Split("^".ToCharArray)
                        ' Only a spec with exactly six sections is read. Five or seven sections
                        ' skip the extra parts entirely.
                        If Spec_prov.Length = 6 Then
                            If Not Spec_prov(4) = "" Then
                                Dim Spec_parts() As String = Spec_prov(4).Split("*".ToCharArray)
                                ' For example, 8 fields give Row_WIDTH 2 and an empty list of
                                ' fields gives 0. Fields beyond the last full four are not shown.
                                Dim Row_WIDTH As Integer = (Spec_parts.Length / 4)
                                For t = 0 To Row_WIDTH - 1
                                    If t = 0 Then
                                        DataGridView7.Rows.Add()
                                        ' The unit list is put only on row 0's combo cell. Later
                                        ' rows are copies of row 0, so stored units must be one of
                                        ' these six strings.
                                        Dim row_stroka As DataGridViewComboBoxCell = DataGridView7.Item(2, 0)
                                        ' Items are added to a freshly created row each time,
                                        ' because the grid was cleared above, so the list never
                                        ' doubles.
                                        row_stroka.Items.Add("шт.")
                                        row_stroka.Items.Add("кг")
                                        row_stroka.Items.Add("м")
                                        row_stroka.Items.Add("м²")
                                        row_stroka.Items.Add("м³")
                                        row_stroka.Items.Add("компл.")
                                        ' Row 0's four fields are written only after its unit list
                                        ' exists, so its unit value can match one of those items.
                                        DataGridView7.Item(0, t).Value = Spec_parts(t * 4)
                                        DataGridView7.Item(1, t).Value = Spec_parts((t * 4) + 1)
                                        DataGridView7.Item(2, t).Value = Spec_parts((t * 4) + 2)
                                        DataGridView7.Item(3, t).Value = Spec_parts((t * 4) + 3)
                                    Else
                                        ' Later rows copy row 0 and are then filled by index t,
                                        ' one four-field group per row.
                                        DataGridView7.Rows.AddCopy(0)
                                        DataGridView7.Item(0, t).Value = Spec_parts(t * 4)
                                        DataGridView7.Item(1, t).Value = Spec_parts((t * 4) + 1)
                                        DataGridView7.Item(2, t).Value = Spec_parts((t * 4) + 2)
                                        DataGridView7.Item(3, t).Value = Spec_parts((t * 4) + 3)
                                    End If
                                Next
                                ' The current cell is dropped before the selection is cleared, so
                                ' no cell stays highlighted.
                                DataGridView7.CurrentCell = Nothing
                                DataGridView7.ClearSelection()
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' A non-empty column 21 shows both buttons and stores the value in
                        ' Sssilka. An empty one hides them and clears it.
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(21) <> "" Then
                            ToolStripButton32.Visible = True
                            Button3.Visible = True
                            ' Sssilka is a field, so the column 21 value remains after this call.
                            Sssilka = Form1.Database1DataSet1.Опора.Rows(i).Item(21)
                        Else
                            ToolStripButton32.Visible = False
                            Button3.Visible = False
                            Sssilka = ""
                        End If

                    Catch ex As Exception
                    End Try
                    Try

                        ' All flags are cleared first so none carry over from the previous
                        ' support. Each digit found anywhere in column 22 sets one box, regardless
                        ' of order: 1 to 7 map to 100, 101, 102, 103, 105, 106 and 107, while 8
                        ' maps to 104. For example, "135" sets 100, 102 and 105.
                        CheckBox100.Checked = False
                        CheckBox101.Checked = False
                        CheckBox102.Checked = False
                        CheckBox103.Checked = False
                        CheckBox104.Checked = False
                        CheckBox105.Checked = False
                        CheckBox106.Checked = False
                        CheckBox107.Checked = False
                        ' The same guard as for column 23: a table with 22 or fewer columns leaves
                        ' every box unchecked.
                        If Form1.Database1DataSet1.Опора.Columns.Count > 22 Then
                            If Not Form1.Database1DataSet1.Опора.Rows(i).Item(22) Is DBNull.Value Then
                                ' Each digit is a plain substring test, so "10" checks only
                                ' CheckBox100 because "0" is not tested, and "9" checks nothing.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("1") = True Then
                                    CheckBox100.Checked = True
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("2") = True Then
                                    CheckBox101.Checked = True
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("3") = True Then
                                    CheckBox102.Checked = True
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("4") = True Then
                                    CheckBox103.Checked = True
                                End If
                                ' Digit 8 maps to CheckBox104, out of sequence with the other
                                ' digits, so 5, 6 and 7 map to 105, 106 and 107.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("8") = True Then
                                    CheckBox104.Checked = True
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("5") = True Then
                                    CheckBox105.Checked = True 'контроль тросов
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("6") = True Then
                                    CheckBox106.Checked = True 'контроль верхнего строения опор
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("7") = True Then
                                    CheckBox107.Checked = True
                                End If
                            End If
                        End If

                    Catch ex As Exception
                    End Try
                    '******************************

                    DataGridView1.CurrentCell = Nothing
                    ' These deselection steps are outside any section Try, so a failure here goes
                    ' to the outer Catch, which ends the whole handler.
                    DataGridView2.CurrentCell = Nothing
                    DataGridView3.CurrentCell = Nothing

                    ' Selection is cleared after the current cell is reset, so no cell of the
                    ' three grids stays highlighted.
                    DataGridView1.ClearSelection()
                    DataGridView2.ClearSelection()
                    DataGridView3.ClearSelection()
                    ' Only the first matching row is used.
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class

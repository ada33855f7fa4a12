' Loads a pole chosen in DataGridView10 into the editor controls, or downloads its drawing, as
' chosen by the clicked button column. Loading takes the first Опора row of Form1's data set whose
' mark matches the clicked row. It unpacks that row's delimited columns, with "^" between groups
' and "*" between fields, into grids, boxes and pictures. Most steps have their own Try, so a
' malformed column leaves only its own controls unfilled or holding the previous pole's values.
' ComboBox30 must be filled before stoica is built from it, and column 19 must set ComboBox10,
' ComboBox11 and TextBox28 before the scheme picture is chosen.
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json
Imports System.Net
Imports System.Collections.Generic
Partial Public Class База_данных
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves two grid buttons. Column 7 loads the clicked pole into the editor; column 8 downloads
    ''' its DWG drawing. Both run only while TabControl1 has exactly three pages. The outer Try
    ''' swallows every error, so any failure outside the inner blocks silently ends the click.
    ''' </summary>
    Private Sub DataGridView10_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView10.CellContentClick
        ' Both button blocks run in sequence inside this Try. A click has one column index, so at
        ' most one block does any work. An exception that escapes the column 7 block skips the
        ' column 8 test, and the handler simply returns.
        Try

            ' The page-count test ties both buttons to the state in which TabControl1 holds
            ' exactly three pages. TabShow can remove pages, and while it has, clicks on these
            ' columns are ignored. Index 7 is compared with e.ColumnIndex, so a click on the
            ' header row also needs a matching column to pass.
            If e.ColumnIndex = 7 And TabControl1.TabPages.Count = 3 Then
                ' ComboBox9 loses its selection on every column 7 click, before either branch
                ' runs. This happens even when column 4 holds a value and nothing else is loaded.
                ComboBox9.SelectedItem = Nothing
                ' A non-empty column 4 only moves the catalog selectors to this row. An empty
                ' column 4 loads the full pole into the editor.
                If DataGridView10.Item(4, e.RowIndex).Value <> "" Then

                    ' An empty column 2 skips all selector changes, so the click only clears
                    ' ComboBox9. Visual Basic compares a cell holding Nothing as an empty string,
                    ' so a blank cell and a cell with no value both take this path.
                    If DataGridView10.Item(2, e.RowIndex).Value <> "" Then
                        ' When column 5 holds "x+y", only x is compared with the toolbar filter.
                        ' Any mismatch switches the filter to "!Все".
                        If DataGridView10.Item(5, e.RowIndex).Value.ToString.Contains("+") = False Then
                            If DataGridView10.Item(5, e.RowIndex).Value <> ToolStripComboBox1.SelectedItem Then
                                ToolStripComboBox1.SelectedItem = "!Все"
                            End If
                        Else
                            ' The string "+" is turned into the single character '+' for Split, so
                            ' n(0) is everything before the first plus sign. For example, "1+2"
                            ' gives "1", and "1+2+3" also gives "1".
                            Dim n() As String = DataGridView10.Item(5, e.RowIndex).Value.ToString.Split("+")
                            If n(0) <> ToolStripComboBox1.SelectedItem Then
                                ToolStripComboBox1.SelectedItem = "!Все"
                            End If
                        End If

                        ' Errors raised while looking up or selecting list entries are ignored
                        ' here. ListBox1 may already be changed when the ListBox3 step fails.
                        Try
                            ' Contains compares with Equals, so the cell value must equal an item
                            ' of the same type. A string cell only matches string items in
                            ' ListBox1.
                            If ListBox1.Items.Contains(DataGridView10.Item(4, e.RowIndex).Value) Then
                                ListBox1.SelectedItem = DataGridView10.Item(4, e.RowIndex).Value
                            Else
                                ' Falls back to the same entry with a trailing "!" when the plain
                                ' value is not in the list.
                                If ListBox1.Items.Contains(DataGridView10.Item(4, e.RowIndex).Value + "!") Then
                                    ListBox1.SelectedItem = DataGridView10.Item(4, e.RowIndex).Value + "!"
                                End If
                            End If
                            ' ListBox3 is matched on column 1, the same mark that the full-load
                            ' branch uses to find the pole, while ListBox1 is matched on column 4.
                            If ListBox3.Items.Contains(DataGridView10.Item(1, e.RowIndex).Value) Then
                                ' If ListBox3 allows multiple selection, setting SelectedItem adds
                                ' to the current selection, so it is cleared first.
                                ListBox3.ClearSelected()
                                ListBox3.SelectedItem = DataGridView10.Item(1, e.RowIndex).Value
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    ' The third page of TabControl1 is shown before its controls are filled, so
                    ' the loaded values appear on the page that is already visible.
                    TabControl1.SelectedIndex = 2
                    ' stoica is only appended to with += further down, so it must be emptied here.
                    ' Otherwise records from the previously clicked pole would stay in front of
                    ' the new ones.
                    stoica = ""
                    ComboBox9.SelectedItem = Nothing
                    ' Scans Опора rows in table order. The first row that meets the test below is
                    ' loaded, and the loop then ends, so row order decides which of several rows
                    ' with the same mark wins.
                    For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                        ' A pole matches on the mark in column 1 only when Item(11) is empty. Exit
                        ' For at the end of this block means only the first match is loaded.
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = DataGridView10.Item(1, e.RowIndex).Value And Form1.Database1DataSet1.Опора.Rows(i).Item(11).ToString = "" Then
                            Try
                                ' Clearing first removes every row of the previous pole. Setting
                                ' RowCount afterwards then creates six new blank rows for the
                                ' label and value pairs.
                                DataGridView2.Rows.Clear()
                                ' Six rows are needed because rows 0 to 5 are filled with label
                                ' and value pairs below.
                                DataGridView2.RowCount = 6
                                DataGridView2.Refresh()
                            Catch ex As Exception

                            End Try
                            Try
                                ' ComboBox30 is emptied so that names from an earlier pole do not
                                ' remain. Its item count later sets how many records stoica
                                ' receives.
                                ComboBox30.Items.Clear()
                                ' Item(4) is a "^" list of "a*b" entries, and each entry becomes
                                ' "a b". For example, "A*B^C*D" gives "A B" and "C D". An entry
                                ' without "*" throws at sps1(1), and the catch drops it along with
                                ' every entry after it.
                                Dim sps() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(4).ToString.Split("^")
                                Dim sps1() As String
                                ' One ComboBox30 entry is made per "^" group. An empty Item(4)
                                ' splits into one empty group, which has no "*". That throws at
                                ' sps1(1), so ComboBox30 stays empty and stoica later gets no
                                ' records.
                                For j As Integer = 0 To sps.Length - 1
                                    sps1 = sps(j).Split("*")
                                    ComboBox30.Items.Add(sps1(0) + " " + sps1(1))
                                Next
                            Catch ex As Exception

                            End Try
                            ' The images shown now are kept so they can be disposed once both
                            ' boxes point at the new image or at nothing.
                            Dim oldImage2 As Image = PictureBox2.Image
                            Dim oldImage3 As Image = PictureBox3.Image
                            Try
                                ' Both picture boxes show the same image, loaded once from the
                                ' file, and kartinka keeps the full path. Any load
                                ' failure clears both boxes and kartinka together, so they never
                                ' disagree.
                                Dim img As Image = Image.FromFile(put + Form1.Database1DataSet1.Опора.Rows(i).Item(13))
                                ' Image.FromFile keeps its source file open for as long as the
                                ' Image lives. Disposing the old images below therefore also
                                ' releases their files.
                                PictureBox2.Image = img
                                PictureBox3.Image = img
                                kartinka = put + Form1.Database1DataSet1.Опора.Rows(i).Item(13)
                            Catch ex As Exception
                                ' If clearing the boxes fails as well, kartinka may already be
                                ' empty while the boxes still show the old image. This inner catch
                                ' ignores that case.
                                Try
                                    kartinka = ""
                                    PictureBox2.Image = Nothing
                                    PictureBox3.Image = Nothing
                                Catch ex1 As Exception

                                End Try
                            End Try
                            ' The previous image is disposed only after the boxes have been
                            ' reassigned, so neither box is left showing a disposed image. A box
                            ' that still shows the old object keeps it.
                            If oldImage2 IsNot Nothing AndAlso oldImage2 IsNot PictureBox2.Image Then oldImage2.Dispose()
                            ' Both boxes usually held the same Image object. The middle test skips
                            ' oldImage3 when it is that object, so it is never disposed twice.
                            If oldImage3 IsNot Nothing AndAlso oldImage3 IsNot oldImage2 AndAlso oldImage3 IsNot PictureBox3.Image Then oldImage3.Dispose()
                            ' A failure anywhere in this block leaves the later label rows and the
                            ' tab caption unset. The following blocks still run because each has
                            ' its own Try.
                            Try
                                ' NomerOpora is a class-level field, so the value from column 0 of
                                ' the loaded row stays available after this handler returns.
                                NomerOpora = Form1.Database1DataSet1.Опора.Rows(i).Item(0)
                                ' Column 0 of DataGridView2 holds the labels and column 1 holds
                                ' the values. Row 0's value is always left blank by this handler.
                                DataGridView2.Item(0, 0).Value = "Типовой проект"
                                DataGridView2.Item(1, 0).Value = ""
                                DataGridView2.Item(0, 1).Value = "Марка опоры"
                                DataGridView2.Item(1, 1).Value = Form1.Database1DataSet1.Опора.Rows(i).Item(1)
                                DataGridView2.Item(0, 2).Value = "Тип опоры"
                                DataGridView2.Item(1, 2).Value = Form1.Database1DataSet1.Опора.Rows(i).Item(2)
                                DataGridView2.Item(0, 3).Value = "Количество цепей, шт"
                                ' Item(3) is either a bare count, giving index 0, or "count+flag".
                                ' A flag of "1" gives index 1 and any other flag gives index 2.
                                ' For example, "2+1" shows "2" and selects index 1.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(3).ToString.Contains("+") = False Then
                                    DataGridView2.Item(1, 3).Value = Form1.Database1DataSet1.Опора.Rows(i).Item(3)
                                    ' The plain count form always selects index 0, whatever was
                                    ' selected for the previous pole.
                                    ComboBox13.SelectedIndex = 0
                                Else
                                    Dim napr() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(3).ToString.Split("+")
                                    DataGridView2.Item(1, 3).Value = napr(0)
                                    ' napr(1) is compared as text, so "2+01" selects index 2
                                    ' rather than 1. "2+" gives an empty flag, which also selects
                                    ' index 2.
                                    If napr(1) = "1" Then
                                        ComboBox13.SelectedIndex = 1
                                    Else
                                        ComboBox13.SelectedIndex = 2
                                    End If
                                End If
                                DataGridView2.Item(0, 4).Value = "Максимальный угол поворота, гр."
                                ' Row 4 takes column 9 of the pole row as stored, with no
                                ' conversion or formatting.
                                DataGridView2.Item(1, 4).Value = Form1.Database1DataSet1.Опора.Rows(i).Item(9)

                                DataGridView2.Item(0, 5).Value = "Номер листа типового проекта"
                                DataGridView2.Item(1, 5).Value = Form1.Database1DataSet1.Опора.Rows(i).Item(20)


                                ' The second page of TabControl3 is retitled with the mark just
                                ' written to row 1, so its caption follows the loaded pole.
                                TabControl3.TabPages(1).Text = "и спецификация опоры " + DataGridView2.Item(1, 1).Value
                            Catch ex As Exception

                            End Try

                            Try
                                ' Emptying the grid also sets its row count to 0. The first group
                                ' parsed below therefore goes through the Add branch that fills
                                ' the catalog list.
                                DataGridView100.Rows.Clear()

                                ' DataGridView200 is emptied at the same point, so a pole with an
                                ' empty Item(17) leaves both wire grids empty.
                                DataGridView200.Rows.Clear()
                                ' Item(17) holds two "^"-separated halves. The first half fills
                                ' DataGridView100 and the second fills DataGridView200. A value
                                ' without "^" throws at razr(1): both grids stay empty and the
                                ' ClearSelection calls below are skipped.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(17).ToString <> "" Then
                                    Dim razr() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(17).ToString.Split("^")
                                    Dim razp1 As String = razr(0)
                                    Dim razp2 As String = razr(1)

                                    Try

                                        ' Each group of three fields becomes one row: a wire name
                                        ' for the combo cell, followed by two plain values. For
                                        ' example, "N*1*2*M*3*4" gives rows (N, 1, 2) and (M, 3,
                                        ' 4).
                                        Dim razp1mas() As String = razp1.Split("*")
                                        ' Reads fields in groups of three, one grid row per group.
                                        ' For example, six fields give rows 0 and 1. An empty half
                                        ' splits into a single empty field and yields no rows.
                                        For j = 0 To razp1mas.Length / 3 - 1
                                            ' comboboxx is reset for every group. It is then set
                                            ' either inside the catalog fill for row 0 or from the
                                            ' newly copied row.
                                            Dim comboboxx As DataGridViewComboBoxCell = Nothing
                                            ' The first row is created with Add, and its combo
                                            ' cell is filled with every distinct name from column
                                            ' 1 of Провода_Ункомтех. Later rows are created with
                                            ' AddCopy(0), so they follow row 0's layout.
                                            If DataGridView100.RowCount = 0 Then
                                                ' Rows.Add creates row 0, whose combo cell receives
                                                ' the catalog names. It is the row that later rows
                                                ' are copied from.
                                                DataGridView100.Rows.Add()
                                                For t As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                    Try
                                                        ' The cast always targets cell (0, 0), the combo
                                                        ' cell of the row just added. A failed cast or read
                                                        ' only skips that one catalog row.
                                                        comboboxx = DirectCast(DataGridView100.Item(0, 0), DataGridViewComboBoxCell)

                                                        If Not comboboxx.Items.Contains(Form1.Database1DataSet1.Провода_Ункомтех.Rows(t).Item(1).ToString) Then
                                                            comboboxx.Items.Add(Form1.Database1DataSet1.Провода_Ункомтех.Rows(t).Item(1).ToString)
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                Next
                                            Else

                                                DataGridView100.Rows.AddCopy(0)
                                                ' The copied row lands at index j because rows are
                                                ' added one per group in order, starting from an
                                                ' empty grid. Cells(0) of row j is therefore the
                                                ' cell this group fills.
                                                comboboxx = DirectCast(DataGridView100.Rows(j).Cells(0), DataGridViewComboBoxCell)
                                            End If


                                            ' comboboxx points at the current row's cell. A stored
                                            ' wire name that is not in the catalog list is added
                                            ' to that list before it is assigned. A
                                            ' DataGridViewComboBoxCell whose value is missing from
                                            ' its Items raises DataError when it is displayed.
                                            If Not comboboxx.Items.Contains(razp1mas(j * 3)) Then
                                                comboboxx.Items.Add(razp1mas(j * 3))
                                            End If
                                            DataGridView100.Rows(j).Cells(0).Value = razp1mas(j * 3)
                                            ' Fields two and three of each group are stored in
                                            ' their plain cells as text, without parsing.
                                            DataGridView100.Rows(j).Cells(1).Value = razp1mas(j * 3 + 1)
                                            DataGridView100.Rows(j).Cells(2).Value = razp1mas(j * 3 + 2)
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' The second half has its own Try, so a fault while filling
                                    ' DataGridView100 does not stop DataGridView200 from being
                                    ' filled.
                                    Try

                                        ' The same three-field layout applies here. For example,
                                        ' razp2 "N*1*2" gives one DataGridView200 row holding N, 1
                                        ' and 2.
                                        Dim razp2mas() As String = razp2.Split("*")
                                        For j = 0 To razp2mas.Length / 3 - 1
                                            Dim comboboxx2 As DataGridViewComboBoxCell = Nothing
                                            If DataGridView200.RowCount = 0 Then
                                                ' DataGridView200 builds its own combo list from the
                                                ' same catalog column. It does not share the list
                                                ' that DataGridView100 built.
                                                DataGridView200.Rows.Add()
                                                For t As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                    Try
                                                        comboboxx2 = DirectCast(DataGridView200.Item(0, 0), DataGridViewComboBoxCell)

                                                        If Not comboboxx2.Items.Contains(Form1.Database1DataSet1.Провода_Ункомтех.Rows(t).Item(1).ToString) Then
                                                            comboboxx2.Items.Add(Form1.Database1DataSet1.Провода_Ункомтех.Rows(t).Item(1).ToString)
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                Next
                                            Else

                                                DataGridView200.Rows.AddCopy(0)
                                                ' As in the first grid, the new row's index equals
                                                ' j, so the cell taken here is the one this group
                                                ' fills.
                                                comboboxx2 = DirectCast(DataGridView200.Rows(j).Cells(0), DataGridViewComboBoxCell)
                                            End If


                                            If Not comboboxx2.Items.Contains(razp2mas(j * 3)) Then
                                                comboboxx2.Items.Add(razp2mas(j * 3))
                                            End If
                                            DataGridView200.Rows(j).Cells(0).Value = razp2mas(j * 3)
                                            DataGridView200.Rows(j).Cells(1).Value = razp2mas(j * 3 + 1)
                                            DataGridView200.Rows(j).Cells(2).Value = razp2mas(j * 3 + 2)
                                        Next
                                    Catch ex As Exception

                                    End Try
                                End If
                                ' Removes the current cell and selection so that neither wire grid
                                ' opens showing a highlighted row.
                                DataGridView100.ClearSelection()
                                DataGridView100.CurrentCell = Nothing

                                DataGridView200.ClearSelection()
                                DataGridView200.CurrentCell = Nothing
                            Catch ex As Exception

                            End Try
                            Try
                                ' Builds stoica as one record per ComboBox30 entry, in the form
                                ' "entry*mark*mar(j)*mas(j)*vin(j)", joined by "^". Item(8) has
                                ' its "*" rewritten to "/" first because "*" is the field
                                ' separator here. For example, Item(4) "A*B", Item(5) "M", Item(6)
                                ' "1", Item(7) "2" and Item(8) "3*4" give "A B*M*1*2*3/4". Items
                                ' 6, 7 and 8 are indexed by j, so each needs at least as many "^"
                                ' groups as Item(4). When one is short, the exception stops the
                                ' loop and stoica keeps only the records built so far, ending in
                                ' "^".
                                Dim mark As String = Form1.Database1DataSet1.Опора.Rows(i).Item(5)
                                ' Items 6 and 7 are split on "^" only. Their "*" characters are
                                ' kept, so a "*" inside them would add extra fields to the stoica
                                ' record.
                                Dim mar() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(6).ToString.Split("^")
                                Dim mas() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(7).ToString.Split("^")
                                Dim vin() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(8).ToString.Replace("*", "/").Split("^")
                                For j As Integer = 0 To ComboBox30.Items.Count - 1
                                    ' The last record gets no trailing "^", so a full build splits
                                    ' back into exactly one record per ComboBox30 entry.
                                    If j = ComboBox30.Items.Count - 1 Then
                                        stoica += ComboBox30.Items(j) + "*" + mark + "*" + mar(j) + "*" + mas(j) + "*" + vin(j)
                                    Else
                                        stoica += ComboBox30.Items(j) + "*" + mark + "*" + mar(j) + "*" + mas(j) + "*" + vin(j) + "^"
                                    End If
                                Next
                                ' TextBox30 and TextBox31 are always blanked here and never filled
                                ' from the pole row.
                                TextBox30.Text = ""
                                TextBox31.Text = ""
                                ' No ComboBox30 entries means no stoica records, and the
                                ' specification grid is emptied as well.
                                If stoica = "" Then DataGridView2.Rows.Clear()
                            Catch ex As Exception

                            End Try
                            Try
                                ' Clearing Text first makes the next assignment a real change,
                                ' even when the text already equals the first item. Items(0)
                                ' throws when the list is empty, and the catch then leaves the box
                                ' blank.
                                ComboBox30.Text = Nothing
                                ComboBox30.Text = ComboBox30.Items(0)
                            Catch ex As Exception

                            End Try


                            Try
                                ' ComboBox7 and DataGridView3 are emptied before the column is
                                ' checked, so a pole with an empty Item(16) leaves both empty.
                                ComboBox7.Items.Clear()
                                DataGridView3.Rows.Clear()
                                ' dopol is a class-level field that keeps the column 16 value
                                ' after this handler returns. The empty test on the next line
                                ' reads this stored value.
                                dopol = Form1.Database1DataSet1.Опора.Rows(i).Item(16)

                                If dopol <> "" Then
                                    Dim dop() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(16).ToString.Split("^")

                                    ' Only the first "^" group fills DataGridView3. Its first
                                    ' field is a name and is skipped. The remaining fields form
                                    ' rows of three, so "N*a*b*c*d*e*f" gives (7-1)/3 = 2 rows.
                                    ' The unit column rewrites "м2" and "м3" to "м²" and "м³".
                                    Dim dopj() As String = dop(0).Split("*")
                                    ' The quotient is rounded to an Integer. Six fields give
                                    ' (6-1)/3 ≈ 1.67, rounded to 2 rows, and reading the third
                                    ' field of the second row then throws, ending this block. A
                                    ' single field gives 0 rows.
                                    DataGridView3.RowCount = (dopj.Length - 1) / 3
                                    DataGridView3.Refresh()
                                    For j As Integer = 0 To DataGridView3.RowCount - 1
                                        ' Offsets start at 1 because field 0 of the group is the
                                        ' name that goes to ComboBox7, not into the grid.
                                        DataGridView3.Item(0, j).Value = dopj(j * 3 + 1)
                                        DataGridView3.Item(1, j).Value = dopj(j * 3 + 2)
                                        DataGridView3.Item(2, j).Value = dopj(j * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                                    Next
                                    ' ComboBox7 gets the first field of every "^" group, with
                                    ' everything up to and including the first "]" removed. For
                                    ' example, "[1]Name" becomes "Name".
                                    For j As Integer = 0 To dop.Length - 1
                                        ' Only the first field of each group is used here. The
                                        ' remaining fields of groups after the first are not shown
                                        ' anywhere in this handler.
                                        Dim dopraz() As String = dop(j).Split("*")
                                        If dopraz(0).Contains("]") = True Then
                                            dopraz(0) = dopraz(0).Remove(0, dopraz(0).IndexOf("]") + 1)
                                        End If
                                        ComboBox7.Items.Add(dopraz(0))
                                    Next
                                    ' A non-empty Item(16) always splits into at least one group,
                                    ' so Items(0) exists and ComboBox7 shows the first group's
                                    ' name.
                                    ComboBox7.Text = ComboBox7.Items(0)
                                End If
                            Catch ex As Exception

                            End Try
                            ' Each test compares column 14 as text. A value outside the five
                            ' listed leaves ComboBox5 with the previous pole's selection.
                            Try
                                ''''''''''''''' подтип опоры '''''''''''''
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "" Then
                                    ComboBox5.SelectedIndex = 0
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОП" Then
                                    ComboBox5.SelectedIndex = 1
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОУП" Then
                                    ComboBox5.SelectedIndex = 2
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОУА" Then
                                    ComboBox5.SelectedIndex = 3
                                End If
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОА" Then
                                    ComboBox5.SelectedIndex = 4
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ''''''''''''''''''''' применимость (конструктив опоры) '''''''
                                If Form1.Database1DataSet1.Опора.Columns.Count > 23 Then
                                    ' A DBNull here leads to the same guess from the type text as
                                    ' an empty string does.
                                    If Not Form1.Database1DataSet1.Опора.Rows(i).Item(23) Is DBNull.Value Then

                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "" Then
                                            ' The type text is lower-cased, so case does not
                                            ' matter. The tests run in order and the later one
                                            ' wins, so a type containing both "анкер" and "концев"
                                            ' selects index 2, and one with neither stays at 0.
                                            ComboBox12.SelectedIndex = 0
                                            If Form1.Database1DataSet1.Опора.Rows(i).Item(2).ToString.ToLower.Contains("анкер") Then
                                                ComboBox12.SelectedIndex = 1
                                            End If
                                            If Form1.Database1DataSet1.Опора.Rows(i).Item(2).ToString.ToLower.Contains("концев") Then
                                                ComboBox12.SelectedIndex = 2
                                            End If
                                        Else
                                            ' Only "0" to "4" are recognised. Any other value
                                            ' keeps the previous selection.
                                            If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "0" Then
                                                ComboBox12.SelectedIndex = 0

                                            End If
                                            If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "1" Then
                                                ComboBox12.SelectedIndex = 1

                                            End If

                                            If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "2" Then
                                                ComboBox12.SelectedIndex = 2

                                            End If
                                            If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "3" Then
                                                ComboBox12.SelectedIndex = 3

                                            End If
                                            If Form1.Database1DataSet1.Опора.Rows(i).Item(23) = "4" Then
                                                ComboBox12.SelectedIndex = 4

                                            End If
                                        End If
                                    Else
                                        ' DBNull in column 23 uses the same text-based guess as an
                                        ' empty value.
                                        ComboBox12.SelectedIndex = 0
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(2).ToString.ToLower.Contains("анкер") Then
                                            ComboBox12.SelectedIndex = 1
                                        End If
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(2).ToString.ToLower.Contains("концев") Then
                                            ComboBox12.SelectedIndex = 2
                                        End If
                                    End If
                                Else
                                    ' Without column 23 the text-based guess is the only source
                                    ' for ComboBox12.
                                    ComboBox12.SelectedIndex = 0
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(2).ToString.ToLower.Contains("анкер") Then
                                        ComboBox12.SelectedIndex = 1
                                    End If
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(2).ToString.ToLower.Contains("концев") Then
                                        ComboBox12.SelectedIndex = 2
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' Setting RowCount to 0 empties the foundation grid first, so a
                                ' pole with an empty or DBNull Item(24) shows no rows.
                                DataGridView8.RowCount = 0
                                If Not Form1.Database1DataSet1.Опора.Rows(i).Item(24) Is DBNull.Value Then
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(24) <> "" Then
                                        ' Item(24) is a list of "code*quantity" pairs. A code is
                                        ' either a single catalog number or an inclusive range
                                        ' "from-to". For example, "5-7*2" matches catalog codes 5,
                                        ' 6 and 7, each with quantity 2. Only Каталог rows whose
                                        ' Item(6) is "Фундамент" are tested. Each catalog row
                                        ' takes the first pair that matches and is then left by
                                        ' Exit For, so it appears at most once. Rows come out in
                                        ' catalog order, not pair order. A range bound that CInt
                                        ' cannot convert throws, and the catch ends the whole
                                        ' scan, keeping the rows found so far.
                                        Dim typ() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(24).ToString.Split("*")
                                        Try
                                            For z = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                                ' Catalog rows of any other kind in column 6 are
                                                ' skipped without looking at the pairs.
                                                If Form1.Database1DataSet1.Каталог.Rows(z).Item(6) = "Фундамент" Then
                                                    For j = 0 To typ.Length / 2 - 1
                                                        If Not typ(2 * j).Contains("-") Then
                                                            ' A plain code must equal catalog column 0 exactly.
                                                            ' Codes are taken from the even positions of the
                                                            ' split, and their quantities from the odd
                                                            ' positions.
                                                            If typ(2 * j) = Form1.Database1DataSet1.Каталог.Rows(z).Item(0) Then
                                                                DataGridView8.Rows.Add()
                                                                ' The first column is a running number taken from
                                                                ' the row count just after Add, so it starts at "1".
                                                                DataGridView8.Item(0, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                                                                ' Columns 1, 2 and 10 of the catalog row fill the
                                                                ' descriptive cells, and the quantity from the
                                                                ' matched pair fills column 4.
                                                                DataGridView8.Item(1, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(z).Item(1)
                                                                DataGridView8.Item(2, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(z).Item(2)
                                                                DataGridView8.Item(3, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(z).Item(10)
                                                                DataGridView8.Item(4, DataGridView8.RowCount - 1).Value = typ(2 * j + 1)
                                                                Exit For
                                                            End If
                                                        Else
                                                            ' Only the first two parts of the split are used, so
                                                            ' "5-7-9" is read as the range 5 to 7.
                                                            Dim diapazon() As String = typ(2 * j).Split("-")

                                                            ' Both bounds are inclusive and compared as
                                                            ' integers. "10-12" matches catalog codes 10, 11 and
                                                            ' 12 but not 9, and a lower bound above the upper
                                                            ' bound matches nothing.
                                                            If CInt(diapazon(0)) <= CInt(Form1.Database1DataSet1.Каталог.Rows(z).Item(0)) And CInt(diapazon(1)) >= CInt(Form1.Database1DataSet1.Каталог.Rows(z).Item(0)) Then
                                                                DataGridView8.Rows.Add()
                                                                DataGridView8.Item(0, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                                                                DataGridView8.Item(1, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(z).Item(1)
                                                                DataGridView8.Item(2, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(z).Item(2)
                                                                DataGridView8.Item(3, DataGridView8.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(z).Item(10)
                                                                DataGridView8.Item(4, DataGridView8.RowCount - 1).Value = typ(2 * j + 1)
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
                                ' Item(15) is either empty, giving index 0 and cleared boxes, or
                                ' exactly "a*b", giving index 1 with a and b shown. Any other
                                ' shape leaves the previous pole's values.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(15) = "" Then
                                    ComboBox6.SelectedIndex = 0
                                    TextBox25.Text = ""
                                    TextBox26.Text = ""

                                Else
                                    ' Split on "*" must give exactly two parts here. "a*b*c" gives
                                    ' three and leaves ComboBox6, TextBox25 and TextBox26 as they
                                    ' were.
                                    Dim ottyazhka() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(15).ToString.Split("*")
                                    If ottyazhka.Length = 2 Then
                                        ComboBox6.SelectedIndex = 1
                                        TextBox25.Text = ottyazhka(0)
                                        TextBox26.Text = ottyazhka(1)
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' Item(19) takes one of four forms. Empty gives both selectors
                                ' index 0 and both lengths "1". A bare "1" gives both selectors
                                ' index 1 and both lengths "1". "k*mm" sets ComboBox10 and
                                ' TextBox28 and mirrors them into ComboBox11 and TextBox10.
                                ' "k*mm*k2*mm2" sets the second pair separately. Any other bare
                                ' value or part count leaves the previous pole's values in place.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(19) = "" Then
                                    ComboBox10.SelectedIndex = 0
                                    TextBox28.Text = "1"
                                    ComboBox11.SelectedIndex = 0
                                    TextBox10.Text = "1"
                                Else
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(19).ToString.Contains("*") = False Then
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(19) = "1" Then
                                            ComboBox10.SelectedIndex = 1
                                            TextBox28.Text = "1"
                                            ComboBox11.SelectedIndex = 1
                                            TextBox10.Text = "1"
                                        End If
                                    Else

                                        Dim razmeryStoiki() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(19).ToString.Split("*")
                                        If razmeryStoiki.Length = 2 Or razmeryStoiki.Length = 4 Then
                                            ' A flag outside "0" to "2" leaves ComboBox10 as it
                                            ' was, but the length is still converted and shown.
                                            If razmeryStoiki(0) = "0" Then
                                                ComboBox10.SelectedIndex = 0
                                            End If
                                            If razmeryStoiki(0) = "1" Then
                                                ComboBox10.SelectedIndex = 1
                                            End If
                                            If razmeryStoiki(0) = "2" Then
                                                ComboBox10.SelectedIndex = 2
                                            End If
                                            ' The stored length is in millimetres and is shown in
                                            ' metres, formatted with the current culture. For
                                            ' example, "2*1500" gives ComboBox10 index 2 and
                                            ' "1,5".
                                            TextBox28.Text = razmeryStoiki(1) / 1000
                                            If razmeryStoiki.Length = 2 Then
                                                ' Only flags "0" and "1" are mirrored into
                                                ' ComboBox11. A flag of "2" leaves ComboBox11
                                                ' unchanged.
                                                If razmeryStoiki(0) = "0" Then
                                                    ComboBox11.SelectedIndex = 0
                                                End If
                                                If razmeryStoiki(0) = "1" Then
                                                    ComboBox11.SelectedIndex = 1
                                                End If

                                                ' TextBox10 copies the text already formatted for
                                                ' TextBox28, so both lengths read the same.
                                                TextBox10.Text = TextBox28.Text
                                            End If

                                        End If
                                        ' A four-part value first runs the shared block above for
                                        ' its first pair, then sets the second pair here. For
                                        ' example, "1*1200*0*900" gives ComboBox10 index 1 and
                                        ' ComboBox11 index 0, with "1,2" and "0,9" in a culture
                                        ' that uses a comma.
                                        If razmeryStoiki.Length = 4 Then
                                            If razmeryStoiki(2) = "0" Then
                                                ComboBox11.SelectedIndex = 0
                                            End If
                                            If razmeryStoiki(2) = "1" Then
                                                ComboBox11.SelectedIndex = 1
                                            End If
                                            TextBox10.Text = razmeryStoiki(3) / 1000
                                        End If
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' This block reads ComboBox10, ComboBox11 and TextBox28 as the earlier
                            ' blocks left them, so it must stay after the column 19 block.
                            Try

                                ' Every scheme picture is hidden before the code below chooses a
                                ' scheme. The branches below are mutually exclusive, so at most
                                ' one picture is made visible. None is shown when no branch
                                ' matches or when ComboBox10 has no selection.
                                PictureBox_1.Visible = False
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


                                ' The four labels are reset to black on every load. Nothing later
                                ' in this handler changes their colour.
                                Label43.ForeColor = Color.Black
                                Label34.ForeColor = Color.Black
                                Label32.ForeColor = Color.Black
                                Label45.ForeColor = Color.Black


                                ' The lengths come from the first "^" group of Item(8), with "*"
                                ' turned into "/". "a/b" gives two lengths. A single value is used
                                ' for both, and an empty group leaves both at 0.
                                Dim poper() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(8).ToString.Replace("*", "/").Split("^")
                                Dim porvper As Double = 0
                                Dim porvdop As Double = 0
                                If poper(0) <> "" Then
                                    If poper(0).Contains("/") = True Then
                                        Dim dliny() As String = poper(0).Split("/")
                                        ' Both parts are converted to Double with the current
                                        ' culture. A non-numeric length throws, which ends this
                                        ' block with every scheme picture still hidden. A third
                                        ' part such as in "a/b/c" is ignored.
                                        porvper = dliny(0)
                                        porvdop = dliny(1)

                                    Else
                                        ' A single value such as "1200" gives porvper and porvdop
                                        ' both equal to 1200.
                                        porvper = poper(0)
                                        porvdop = poper(0)
                                    End If
                                End If

                                ' TextBox28 shows metres, so multiplying by 1000 gives millimetres
                                ' to compare with the lengths. For example, "1,5" gives 1500. The
                                ' text is parsed with the current culture, the same culture it was
                                ' formatted with.
                                Dim thresholdMm As Double = TextBox28.Text * 1000
                                ' vintype comes from column 5, the same value stoica uses as its
                                ' mark. It is compared as text with "2" and "3" below.
                                Dim vintype As String = Form1.Database1DataSet1.Опора.Rows(i).Item(5)


                                ' An empty Item(18) means the scheme is chosen from vintype
                                ' (Item(5)) and the lengths. Otherwise Item(18) is either
                                ' "code*value" or a bare code.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(18) = "" Then

                                    ' Both lengths zero selects scheme 1 whatever vintype is. A
                                    ' vintype of "2" with a zero first length and a nonzero second
                                    ' length matches no branch, so no picture is shown.
                                    If porvper = 0 And porvdop = 0 Then
                                        TextBox27.Text = vintype
                                        ComboBox2.SelectedIndex = 0
                                        ' Scheme 1 uses none of the optional length or
                                        ' second-setting controls, so all of them are hidden here.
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
                                    ' This branch cannot overlap the both-zero branch because it
                                    ' needs a nonzero porvper. A vintype other than "2" or "3"
                                    ' with a nonzero length matches no branch and shows no
                                    ' picture.
                                    If vintype = "2" And porvper <> 0 Then
                                        TextBox27.Text = "2"
                                        ComboBox2.SelectedIndex = 1
                                        Label43.Visible = True
                                        Label43.Text = "Длина подкоса, мм:"
                                        TextBox32.Visible = True
                                        ' The Double is turned back into text with the current
                                        ' culture, so a stored "1200" shows as "1200".
                                        TextBox32.Text = porvper
                                        TextBox33.Visible = False
                                        Label40.Visible = False
                                        Label42.Visible = False
                                        TextBox34.Visible = False
                                        ' A brace at least as long as thresholdMm selects scheme 2 and
                                        ' shows the second-setting controls. A shorter one falls
                                        ' back to scheme 1 and hides them. For example, with thresholdMm
                                        ' 1500, a length of 1800 gives scheme 2.
                                        If porvper >= thresholdMm Then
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
                                        Else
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
                                    ' Requiring at least one nonzero length keeps this branch
                                    ' apart from the both-zero branch above.
                                    If vintype = "3" And (porvper <> 0 Or porvdop <> 0) Then
                                        TextBox27.Text = "3"
                                        ComboBox2.SelectedIndex = 2
                                        Label43.Visible = True
                                        Label43.Text = "Длина подкоса №1, мм / №2, мм:"
                                        TextBox32.Visible = True
                                        TextBox32.Text = porvper
                                        TextBox33.Visible = True
                                        TextBox33.Text = porvdop
                                        Label40.Visible = True
                                        Label42.Visible = False
                                        TextBox34.Visible = False
                                        ' Both lengths at least thresholdMm gives scheme 3. Both shorter
                                        ' gives scheme 1. One of each gives scheme 2.
                                        If porvper >= thresholdMm And porvdop >= thresholdMm Then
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

                                            ' For example, with thresholdMm 1500, lengths 1200 and
                                            ' 900 give scheme 1, while 1800 and 900 give scheme 2.
                                            If porvper < thresholdMm And porvdop < thresholdMm Then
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

                                    ' The code before "*" picks the ComboBox2 index: "2"→3, "1"→5,
                                    ' "0"→6, "4"→7, "5"→9, "7"→10, "9"→12 and "8"→13. Bare codes
                                    ' are handled below: "10"→8, "3"→4 and "6"→11. Indices 0 to 2
                                    ' come only from the empty-Item(18) branch. An unknown code
                                    ' shows no scheme.
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(18).ToString.Contains("*") = True Then
                                        ' vipo(1) is the text after the first "*", and any further
                                        ' parts are ignored. A value ending in "*" gives an empty
                                        ' vipo(1).
                                        Dim vipo() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(18).ToString.Split("*")
                                        If vipo(0) = "2" Then
                                            ' Code "2" is the only branch that forces TextBox27 to
                                            ' "1" instead of copying vintype.
                                            TextBox27.Text = "1"
                                            ComboBox2.SelectedIndex = 3
                                            Label43.Visible = True
                                            Label43.Text = "Длина траверсы, мм:"
                                            TextBox32.Visible = True
                                            ' TextBox32 shows the value from Item(18) here, not
                                            ' the length from Item(8).
                                            TextBox32.Text = vipo(1)
                                            TextBox33.Visible = False
                                            Label40.Visible = False
                                            Label42.Visible = False
                                            TextBox34.Visible = False
                                            ' Code "2" hides the second-setting controls, so only
                                            ' ComboBox10 picks among the three scheme 4 pictures.
                                            Label44.Visible = False
                                            Label45.Visible = False
                                            ComboBox11.Visible = False
                                            TextBox10.Visible = False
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
                                        If vipo(0) = "1" Then
                                            TextBox27.Text = vintype
                                            ComboBox2.SelectedIndex = 5
                                            Label43.Visible = True
                                            Label43.Text = "Длина консоли, мм:"
                                            TextBox32.Visible = True
                                            TextBox32.Text = vipo(1)
                                            TextBox33.Visible = False
                                            Label40.Visible = False
                                            Label42.Visible = False
                                            TextBox34.Visible = False
                                            Label44.Visible = False
                                            Label45.Visible = False
                                            ComboBox11.Visible = False
                                            TextBox10.Visible = False
                                            If ComboBox10.SelectedIndex = 0 Then
                                                ' For this scheme any ComboBox10 index other than 0,
                                                ' including 2, shows the K picture. No T variant
                                                ' exists here.
                                                PictureBox_6.Visible = True
                                            Else
                                                PictureBox_6K.Visible = True
                                            End If

                                        End If
                                        If vipo(0) = "0" Then
                                            'ЭТОТ НАСТОЯЩИЙ ПОДКОС
                                            TextBox27.Text = vintype
                                            ComboBox2.SelectedIndex = 6
                                            Label43.Visible = True
                                            Label43.Text = "Длина подкоса, мм:"
                                            TextBox32.Visible = True
                                            TextBox32.Text = vipo(1)
                                            TextBox33.Visible = False
                                            Label40.Visible = False
                                            Label42.Visible = False
                                            TextBox34.Visible = False
                                            ' Code "0" shows the second-setting controls and picks
                                            ' the same scheme 2 pictures as the length rule for
                                            ' vintype "2".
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
                                        If vipo(0) = "4" Then
                                            TextBox27.Text = vintype
                                            ComboBox2.SelectedIndex = 7
                                            Label43.Visible = True
                                            Label43.Text = "L между стойками, мм / траверсы, мм:"
                                            TextBox32.Visible = True
                                            ' TextBox32 takes the first length from Item(8), while
                                            ' the value after "*" in Item(18) goes to TextBox33.
                                            TextBox32.Text = porvper
                                            TextBox33.Visible = True
                                            TextBox33.Text = vipo(1)
                                            Label40.Visible = True
                                            Label42.Visible = False
                                            TextBox34.Visible = False
                                            Label44.Visible = False
                                            Label45.Visible = False
                                            ComboBox11.Visible = False
                                            TextBox10.Visible = False
                                            ' As for code "1", any ComboBox10 index other than 0
                                            ' shows the K picture for scheme 7.
                                            If ComboBox10.SelectedIndex = 0 Then
                                                PictureBox_7.Visible = True
                                            Else
                                                PictureBox_7K.Visible = True
                                            End If

                                        End If
                                        ' Code "5" fills the boxes the same way as code "4" but
                                        ' selects index 9 and the scheme 9 pictures.
                                        If vipo(0) = "5" Then
                                            TextBox27.Text = vintype
                                            ComboBox2.SelectedIndex = 9
                                            Label43.Visible = True
                                            Label43.Text = "L1,2 между стойками, мм / траверсы, мм:"
                                            TextBox32.Visible = True
                                            TextBox32.Text = porvper
                                            TextBox33.Visible = True
                                            TextBox33.Text = vipo(1)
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
                                        If vipo(0) = "7" Then
                                            'ЭТОТ НАСТОЯЩИЙ КОСОЙ ПОДКОС
                                            TextBox27.Text = vintype
                                            ComboBox2.SelectedIndex = 10
                                            Label43.Visible = True
                                            Label43.Text = "L подкоса №1, мм / №2, мм / Угол, гр.:"
                                            TextBox32.Visible = True
                                            TextBox32.Text = porvper
                                            TextBox33.Visible = True
                                            TextBox33.Text = porvdop
                                            Label40.Visible = True
                                            Label42.Visible = True
                                            TextBox34.Visible = True
                                            ' Code "7" is the only branch that shows TextBox34. It
                                            ' receives the value after "*", while both Item(8)
                                            ' lengths fill TextBox32 and TextBox33.
                                            TextBox34.Text = vipo(1)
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
                                        ' Code "9" puts the first Item(8) length in TextBox32 and
                                        ' the value after "*" in TextBox33, and shows the
                                        ' second-setting controls.
                                        If vipo(0) = "9" Then
                                            TextBox27.Text = vintype
                                            ComboBox2.SelectedIndex = 12
                                            Label43.Visible = True
                                            Label43.Text = "L подкоса №1,2, мм / S, мм:"
                                            TextBox32.Visible = True
                                            TextBox32.Text = porvper
                                            TextBox33.Visible = True
                                            TextBox33.Text = vipo(1)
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
                                        ' Code "8" fills TextBox32 and TextBox33 the same way as
                                        ' code "4", with a two-way choice between the scheme 13
                                        ' pictures.
                                        If vipo(0) = "8" Then
                                            TextBox27.Text = vintype
                                            ComboBox2.SelectedIndex = 13
                                            Label43.Visible = True
                                            Label43.Text = "L между стойками, мм / L подкоса, мм:"
                                            TextBox32.Visible = True
                                            TextBox32.Text = porvper
                                            TextBox33.Visible = True
                                            TextBox33.Text = vipo(1)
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

                                    Else
                                        ' Bare codes are compared as exact text, so " 3" with a
                                        ' space matches none of them. Scheme 8 has no T picture,
                                        ' so ComboBox10 index 2 shows no scheme here.
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(18).ToString = "10" Then
                                            TextBox27.Text = vintype
                                            ComboBox2.SelectedIndex = 8
                                            Label43.Visible = True
                                            Label43.Text = "L между стойками, мм:"
                                            TextBox32.Visible = True
                                            TextBox32.Text = porvper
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
                                        ' Code "3" does not set Label44, Label45, ComboBox11 or
                                        ' TextBox10, so they keep whatever visibility they had
                                        ' before this load.
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(18).ToString = "3" Then
                                            TextBox27.Text = vintype
                                            ComboBox2.SelectedIndex = 4
                                            Label43.Visible = True
                                            Label43.Text = "Длина подкоса, мм:"
                                            TextBox32.Visible = True
                                            TextBox32.Text = porvper
                                            TextBox33.Visible = False
                                            Label40.Visible = False
                                            Label42.Visible = False
                                            TextBox34.Visible = False
                                            If ComboBox10.SelectedIndex = 0 Then
                                                PictureBox_5.Visible = True
                                            Else
                                                PictureBox_5K.Visible = True
                                            End If
                                        End If
                                        ' Code "6" shows both Item(8) lengths, as vintype "3"
                                        ' does, but without a length threshold, and selects the
                                        ' scheme 11 pictures.
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(18).ToString = "6" Then
                                            TextBox27.Text = vintype
                                            ComboBox2.SelectedIndex = 11
                                            Label43.Visible = True
                                            Label43.Text = "Длина подкоса №1, мм / №2, мм:"
                                            TextBox32.Visible = True
                                            TextBox32.Text = porvper
                                            TextBox33.Visible = True
                                            TextBox33.Text = porvdop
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
                                ' DataGridView1 is emptied here, and this handler adds no rows to
                                ' it.
                                DataGridView1.Rows.Clear()
                                ' spec is Item(12) split into "^" groups. A four-group value gets
                                ' "^^" appended so the later code always sees six groups. For
                                ' example, "a^b^c^d" becomes "a^b^c^d^^", and its group 4 is
                                ' empty.
                                spec = Form1.Database1DataSet1.Опора.Rows(i).Item(12)

                                ' Only a four-group value is padded. Five groups, or fewer than
                                ' four, are kept as they are, and the DataGridView7 block then
                                ' skips them because it needs exactly six.
                                Dim spe() As String = spec.Split("^")
                                If spe.Length = 4 Then
                                    spec = spec + "^" + "^"
                                End If

                                ' Clears the text before setting it, for the same reason as
                                ' ComboBox30 above. The first item is assigned even when it
                                ' matches the current text.
                                ComboBox4.Text = Nothing
                                ' Items(0) throws when ComboBox4 is empty. Since spec is already
                                ' set, that only skips this assignment.
                                ComboBox4.Text = ComboBox4.Items(0)
                            Catch ex As Exception

                            End Try
                            Try
                                ' DataGridView7 is emptied first, so a spec without six groups, or
                                ' with an empty group 4, leaves it empty.
                                DataGridView7.Rows.Clear()
                                Dim specstr() As String = spec.Split("^")

                                If specstr.Length = 6 Then
                                    If specstr(4) <> "" Then
                                        Dim specstr1() As String = specstr(4).Split("*")
                                        ' Group 4 of spec holds four fields per DataGridView7 row,
                                        ' so eight fields give two rows. The Double quotient is
                                        ' rounded to an Integer, so six fields give two rows.
                                        ' Reading the missing fields of the last row then throws
                                        ' and ends the fill.
                                        Dim countcifr As Integer = (specstr1.Length) / 4
                                        For i1 As Integer = 0 To countcifr - 1
                                            If i1 = 0 Then

                                                DataGridView7.Rows.Add()

                                                ' The unit list is added only to row 0's combo cell.
                                                ' Every later row is created with AddCopy(0). A
                                                ' stored unit must be one of these six strings to
                                                ' display without a DataError.
                                                Dim comboboxx2 As DataGridViewComboBoxCell = DirectCast(DataGridView7.Item(2, 0), DataGridViewComboBoxCell)
                                                ' The grid was just cleared, so row 0 is a new cell
                                                ' on each load and the six units are not added
                                                ' twice.
                                                comboboxx2.Items.Add("шт.")
                                                comboboxx2.Items.Add("кг")
                                                comboboxx2.Items.Add("м")
                                                comboboxx2.Items.Add("м²")
                                                comboboxx2.Items.Add("м³")
                                                comboboxx2.Items.Add("компл.")

                                                DataGridView7.Item(0, i1).Value = specstr1(i1 * 4)
                                                DataGridView7.Item(1, i1).Value = specstr1(i1 * 4 + 1)
                                                DataGridView7.Item(2, i1).Value = specstr1(i1 * 4 + 2)
                                                DataGridView7.Item(3, i1).Value = specstr1(i1 * 4 + 3)
                                            Else

                                                DataGridView7.Rows.AddCopy(0)

                                                ' Each row reads four fields in order. For
                                                ' "a*b*кг*1*c*d*м*2", row 1 gets c, d, м and 2.
                                                DataGridView7.Item(0, i1).Value = specstr1(i1 * 4)
                                                DataGridView7.Item(1, i1).Value = specstr1(i1 * 4 + 1)
                                                DataGridView7.Item(2, i1).Value = specstr1(i1 * 4 + 2)
                                                DataGridView7.Item(3, i1).Value = specstr1(i1 * 4 + 3)
                                            End If
                                        Next
                                        DataGridView7.CurrentCell = Nothing
                                        DataGridView7.ClearSelection()
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' A non-empty Item(21) shows both link buttons and stores the
                                ' value in Sssilka. An empty one hides the buttons and clears
                                ' Sssilka.
                                If Form1.Database1DataSet1.Опора.Rows(i).Item(21) <> "" Then
                                    ToolStripButton32.Visible = True
                                    Button3.Visible = True
                                    ' Sssilka is a class-level field, so the column 21 value stays
                                    ' available after the handler returns.
                                    Sssilka = Form1.Database1DataSet1.Опора.Rows(i).Item(21)
                                Else
                                    ToolStripButton32.Visible = False
                                    Button3.Visible = False
                                    Sssilka = ""

                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' All eight boxes are cleared first, so flags from the previous
                                ' pole never carry over.
                                CheckBox100.Checked = False
                                CheckBox101.Checked = False
                                CheckBox102.Checked = False
                                CheckBox103.Checked = False
                                CheckBox104.Checked = False
                                CheckBox105.Checked = False
                                CheckBox106.Checked = False
                                CheckBox107.Checked = False

                                ' Column 22 is read under the same guard as column 23, needing
                                ' more than 23 columns. On a narrower table all eight boxes stay
                                ' unchecked.
                                If Form1.Database1DataSet1.Опора.Columns.Count > 23 Then
                                    If Not Form1.Database1DataSet1.Опора.Rows(i).Item(22) Is DBNull.Value Then

                                        ' Each test looks for a single digit anywhere in the text,
                                        ' so "12" checks both CheckBox100 and CheckBox101. Digit
                                        ' "8" maps to CheckBox104, and "5" to "7" map to
                                        ' CheckBox105 to CheckBox107.
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("1") Then
                                            CheckBox100.Checked = True
                                        End If
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("2") Then
                                            CheckBox101.Checked = True
                                        End If
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("3") Then
                                            CheckBox102.Checked = True
                                        End If
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("4") Then
                                            CheckBox103.Checked = True
                                        End If
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("8") Then
                                            ' Digit "8" is tested before "5" to "7", but each test
                                            ' is independent, so the order does not change the
                                            ' result.
                                            CheckBox104.Checked = True
                                        End If
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("5") Then
                                            CheckBox105.Checked = True
                                        End If
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("6") Then
                                            CheckBox106.Checked = True
                                        End If
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(22).ToString.Contains("7") Then
                                            CheckBox107.Checked = True
                                        End If

                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                            ' The current cell is cleared on both grids after all the blocks have
                            ' run, so neither opens with an active cell.
                            DataGridView1.CurrentCell = Nothing
                            DataGridView2.CurrentCell = Nothing
                            ' Stops the scan after the first matching pole. Any later rows with
                            ' the same mark are never loaded.
                            Exit For
                        End If
                    Next
                End If
            End If

            If e.ColumnIndex = 8 And TabControl1.TabPages.Count = 3 Then
                ' Errors from the prompt, the dialog or the transfer all end in one fixed message
                ' box, and the exception's own text is not shown.
                Try

                    ' The question names the pole by the mark in column 1 of the clicked row.
                    Dim message As String = "Сохранить опору " + DataGridView10.Item(1, e.RowIndex).Value + " в DWG???"
                    Dim caption As String = "Сообщение"
                    Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                    Dim result As MsgBoxResult
                    ' Only Yes continues, and every other result leaves the handler. TopMostMsg is
                    ' added to the style flags.
                    result = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, caption)
                    If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then
                        Exit Sub
                    End If
                    ' Column 9 holds the identifier appended to the download address. When it is
                    ' empty, nothing is downloaded and no message is shown.
                    If DataGridView10.Item(9, e.RowIndex).Value <> "" Then
                        ' The suggested file name is "mark_column4", where the mark comes from
                        ' column 1.
                        SaveFileDialog1.FileName = DataGridView10.Item(1, e.RowIndex).Value + "_" + DataGridView10.Item(4, e.RowIndex).Value
                        SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"

                        ' Any result other than OK, such as closing the dialog, ends the click
                        ' without a download.
                        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Dim wc As New WebClient
                            ' DownloadFile runs synchronously on the UI thread, so the form does
                            ' not respond until the transfer ends. A failed transfer throws into
                            ' the catch below, which shows the error box.
                            wc.DownloadFile("https://getfile.dokpub.com/yandex/get/" + DataGridView10.Item(9, e.RowIndex).Value, SaveFileDialog1.FileName)
                            Try
                                ' Random.Next with equal bounds returns that bound, so these
                                ' values are always 2000 and 100. Errors while showing the toast
                                ' are swallowed, so they never reach the download error box.
                                Dim toast = New ToastForm(rng.Next(2000, 2000), "Файл скачан успешно, смотрите папку!!!")
                                ' To control the appearance in color, height, etc. use an instance of the ToastForm
                                ' to set the property values.  Otherwise, just use defaults.
                                toast.Height = rng.Next(100, 100)
                                ' The toast is shown only after a download that did not throw, so
                                ' it appears only on success.
                                toast.Show()
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Catch ex As Exception
                    ' It is reached by errors in the prompt, the dialog or the download.
                    MsgBox("Нет доступа к файлу (возможно нет интернета или...)!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                End Try
            End If


        Catch ex As Exception

        End Try
    End Sub
End Class

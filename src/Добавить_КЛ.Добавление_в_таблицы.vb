' Adds the chosen item as a new row to a grid on another form, picked by Varint: Редактор_траншеи,
' Кабельное_освещение_Редактор_опоры, Кабель_спецификация or Form200. Each block takes the name
' from ComboBox3, the quantity from TextBox5 and the unit from ComboBox6. It copies notes from
' Первоначальная_База, using DataGridView7 when ComboBox1 reads "!Кабельная продукция" and
' DataGridView6 otherwise. Most blocks find that catalogue row by matching ComboBox3 against a
' joined key, but the DataGridView3 path of Varint 5, Varint 8 and Varint 80 read it at NomPoz, so
' NomPoz must already point at the chosen row. Varint, NomPoz, KOFSPEC and rng are read here but
' never set.
Imports System.Data.SqlServerCe ' Подключение базы
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Drawing.Printing

Partial Public Class Добавить_КЛ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the chosen item to the grid picked by Varint, using the name in ComboBox3, the quantity
    ''' in TextBox5 and the unit in ComboBox6, then closes. Values 1 to 12, 55, 61 and 80 are
    ''' handled; any other value does nothing and the dialog stays open.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Every error is reported here. An exception after Rows.Add leaves the partly filled row
        ' in its grid, and the Close of that block is not reached, so the dialog stays open.
        Try
            ' The blocks are separate Ifs, not ElseIf, and Close does not leave the method. Only
            ' one block runs because Varint matches a single value.
            If Varint = 1 Then
                'траншея / земля
                If ComboBox6.Text = "" Then
                    ' Only the unit is checked before the row is made. An empty ComboBox3 still
                    ' gives a row, with an empty name. TextBox5 is copied as typed, so "abc"
                    ' reaches the quantity column unchanged.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    ' The empty-unit check runs before any grid is touched, so a refused click
                    ' adds nothing.
                    Exit Sub
                End If
                Редактор_траншеи.DataGridView1.Rows.Add()
                'Добавляем порядчный
                Редактор_траншеи.DataGridView1.Item(0, Редактор_траншеи.DataGridView1.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView1.RowCount)
                'Добавляем Наименование
                Редактор_траншеи.DataGridView1.Item(1, Редактор_траншеи.DataGridView1.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView1.Item(1, Редактор_траншеи.DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView1.Item(6, Редактор_траншеи.DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                'Добавляем next
                If ComboBox1.SelectedItem <> "!Кабельная продукция" AndAlso Первоначальная_База.DataGridView6.Item(3, NomPoz).Value = "Слой" Then
                    ' For a layer item, an area quantity goes to column 2 while column 3 is
                    ' blanked and locked. Any other unit blanks and locks column 2 and uses column
                    ' 3, and non-layer items always use column 3.
                    If ComboBox6.Text = "м2" Then
                        Редактор_траншеи.DataGridView1.Item(2, Редактор_траншеи.DataGridView1.RowCount - 1).Value = TextBox5.Text
                        Редактор_траншеи.DataGridView1.Item(3, Редактор_траншеи.DataGridView1.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1.Item(3, Редактор_траншеи.DataGridView1.RowCount - 1).ReadOnly = True
                    Else
                        Редактор_траншеи.DataGridView1.Item(2, Редактор_траншеи.DataGridView1.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1.Item(2, Редактор_траншеи.DataGridView1.RowCount - 1).ReadOnly = True
                        Редактор_траншеи.DataGridView1.Item(3, Редактор_траншеи.DataGridView1.RowCount - 1).Value = TextBox5.Text
                    End If
                Else
                    Редактор_траншеи.DataGridView1.Item(3, Редактор_траншеи.DataGridView1.RowCount - 1).Value = TextBox5.Text
                End If
                'Добавляем Ед.Изм
                If ComboBox6.Text = "м2" Then Редактор_траншеи.DataGridView1.Item(4, Редактор_траншеи.DataGridView1.RowCount - 1).Value = "м²"
                ' "м2" and "м3" are shown as "м²" and "м³", and any other unit is copied as typed.
                ' Column 4 is then locked so the unit cannot be changed in the table.
                If ComboBox6.Text = "м3" Then Редактор_траншеи.DataGridView1.Item(4, Редактор_траншеи.DataGridView1.RowCount - 1).Value = "м³"
                ' And evaluates both tests, and both only read ComboBox6. For "шт." neither
                ' earlier line applies and this one copies "шт." into column 4, while for "м2" or
                ' "м3" it does nothing. Exactly one of the three lines writes the unit.
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Редактор_траншеи.DataGridView1.Item(4, Редактор_траншеи.DataGridView1.RowCount - 1).Value = ComboBox6.Text
                Редактор_траншеи.DataGridView1.Item(4, Редактор_траншеи.DataGridView1.RowCount - 1).ReadOnly = True
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' Lookup errors are swallowed here, so a failed lookup only leaves the tooltip
                    ' and notes empty. The row and its type in column 8 are still added.
                    Try
                        ' The first match wins, and later duplicates of the name are never read.
                        ' With no match the tooltip and notes stay empty.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                            ' The cable key is column 1, a space, then column 4. It must equal
                            ' ComboBox3 exactly, including case and spacing.
                            If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                Редактор_траншеи.DataGridView1.Item(1, Редактор_траншеи.DataGridView1.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                ' Column 6 shows the note up to the first "^", and column 9 keeps
                                ' the whole text: "A^B^C" gives "A" and "A^B^C". A note with no
                                ' "^" is shown whole, and a missing note throws and is caught
                                ' above.
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                ' Column 6 was left-aligned when the row was made, so the
                                ' shortened note reads from the left edge of the cell.
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView1.Item(6, Редактор_траншеи.DataGridView1.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView1.Item(6, Редактор_траншеи.DataGridView1.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView1.Item(9, Редактор_траншеи.DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                ' After a match the loop ends and control passes to the column 5
                                ' rule, which runs whether or not any catalogue row matched.
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    ' A unit of pieces locks column 5 for cable rows. Any other unit leaves it
                    ' editable.
                    If ComboBox6.Text = "шт." Then Редактор_траншеи.DataGridView1.Item(5, Редактор_траншеи.DataGridView1.RowCount - 1).ReadOnly = True Else Редактор_траншеи.DataGridView1.Item(5, Редактор_траншеи.DataGridView1.RowCount - 1).ReadOnly = False
                    Редактор_траншеи.DataGridView1.Item(8, Редактор_траншеи.DataGridView1.RowCount - 1).Value = "Кабель"
                Else
                    ' Other items are matched in DataGridView6 on column 1, a space and column 9.
                    ' Their note comes from column 12, and column 8 is marked "Дополнительно!"
                    ' instead of "Кабель".
                    Try
                        ' This loop runs for every non-cable item, layer or not. The key joins
                        ' DataGridView6 columns 1 and 9 with one space, so column 1 "A" and column
                        ' 9 "B" match only when ComboBox3 reads "A B".
                        For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                Редактор_траншеи.DataGridView1.Item(1, Редактор_траншеи.DataGridView1.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                ' The tooltip is already set at this point. A missing column 12
                                ' value throws at ToString, and the catch then leaves the tooltip
                                ' in place but columns 6 and 9 empty.
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView1.Item(6, Редактор_траншеи.DataGridView1.RowCount - 1).Value = forestArm(0)
                                End If
                                Редактор_траншеи.DataGridView1.Item(9, Редактор_траншеи.DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                ' After a match the loop ends, and column 8 is then set to
                                ' "Дополнительно!" whether or not a row matched, because that line
                                ' is outside the Try.
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView1.Item(8, Редактор_траншеи.DataGridView1.RowCount - 1).Value = "Дополнительно!"
                End If
                Редактор_траншеи.DataGridView1.CurrentCell = Nothing
                Редактор_траншеи.DataGridView1.ClearSelection()
                ' The notice has its own Try, so a failure to show it still lets Close run below.
                Try
                    ' rng.Next returns the lower bound when both bounds are equal. The notice
                    ' therefore always gets 2000 and a height of 100.
                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    ' Show does not wait for the notice, so the Close after this Try runs at once.
                    toast.Show()
                Catch ex As Exception
                End Try
                ' The dialog closes only after the row is complete. The earlier Exit Sub paths
                ' keep it open for a new choice.
                Close()
            End If

            ' Same steps as Varint 1, with the same column layout, aimed at DataGridView1T.
            If Varint = 2 Then
                'траншея/земля ТТ
                If ComboBox6.Text = "" Then
                    ' Varint 2 repeats the Varint 1 steps with DataGridView1T as the only target.
                    ' The two tables stay alike only if both blocks are edited together.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    ' Leaving here skips the row, the notice and Close, so the dialog stays open
                    ' with its choices intact.
                    Exit Sub
                End If
                Редактор_траншеи.DataGridView1T.Rows.Add()
                'Добавляем порядчный
                Редактор_траншеи.DataGridView1T.Item(0, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView1T.RowCount)
                'Добавляем Наименование
                Редактор_траншеи.DataGridView1T.Item(1, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView1T.Item(1, Редактор_траншеи.DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView1T.Item(6, Редактор_траншеи.DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                'Добавляем next
                If ComboBox1.SelectedItem <> "!Кабельная продукция" AndAlso Первоначальная_База.DataGridView6.Item(3, NomPoz).Value = "Слой" Then
                    ' The same layer rule applies: area goes to column 2 with column 3 locked, and
                    ' otherwise column 2 is locked.
                    If ComboBox6.Text = "м2" Then
                        Редактор_траншеи.DataGridView1T.Item(2, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = TextBox5.Text
                        Редактор_траншеи.DataGridView1T.Item(3, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1T.Item(3, Редактор_траншеи.DataGridView1T.RowCount - 1).ReadOnly = True
                    Else
                        Редактор_траншеи.DataGridView1T.Item(2, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1T.Item(2, Редактор_траншеи.DataGridView1T.RowCount - 1).ReadOnly = True
                        Редактор_траншеи.DataGridView1T.Item(3, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = TextBox5.Text
                    End If
                Else
                    Редактор_траншеи.DataGridView1T.Item(3, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = TextBox5.Text
                End If
                'Добавляем Ед.Изм
                If ComboBox6.Text = "м2" Then Редактор_траншеи.DataGridView1T.Item(4, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = "м²"
                ' For example, ComboBox6 "м3" skips the line above, writes "м³" here and is
                ' skipped by the next line, so column 4 holds "м³".
                If ComboBox6.Text = "м3" Then Редактор_траншеи.DataGridView1T.Item(4, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = "м³"
                ' For a unit such as "кг", both earlier lines are skipped and this one copies "кг"
                ' unchanged.
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Редактор_траншеи.DataGridView1T.Item(4, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = ComboBox6.Text
                Редактор_траншеи.DataGridView1T.Item(4, Редактор_траншеи.DataGridView1T.RowCount - 1).ReadOnly = True
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' Only the lookup is wrapped, so an error here still lets the type in column 8
                    ' be written below.
                    Try
                        ' The cable lookup and the split of the note match Varint 1. Column 6 gets
                        ' the part before the first "^", and column 9 gets the whole note.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                Редактор_траншеи.DataGridView1T.Item(1, Редактор_траншеи.DataGridView1T.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                ' The tooltip is set before this split. A missing note therefore
                                ' still leaves the tooltip in place, while columns 6 and 9 stay
                                ' empty.
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView1T.Item(6, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView1T.Item(6, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView1T.Item(9, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    ' Pieces lock column 5 for cable rows here too.
                    If ComboBox6.Text = "шт." Then Редактор_траншеи.DataGridView1T.Item(5, Редактор_траншеи.DataGridView1T.RowCount - 1).ReadOnly = True Else Редактор_траншеи.DataGridView1T.Item(5, Редактор_траншеи.DataGridView1T.RowCount - 1).ReadOnly = False
                    Редактор_траншеи.DataGridView1T.Item(8, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = "Кабель"
                Else
                    ' Other items are matched on DataGridView6 columns 1 and 9, with the note from
                    ' column 12.
                    Try
                        ' The layer test above read DataGridView6 at NomPoz, but this loop finds
                        ' its row by name. The two reads are independent and agree only when
                        ' NomPoz points at the row named in ComboBox3.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                Редактор_траншеи.DataGridView1T.Item(1, Редактор_траншеи.DataGridView1T.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                ' Catalogue column 12 is the note for non-cable items, and column
                                ' 3 plays that part for cable.
                                Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView1T.Item(6, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = forestArm(0)
                                End If
                                Редактор_траншеи.DataGridView1T.Item(9, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView1T.Item(8, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = "Дополнительно!"
                End If
                Редактор_траншеи.DataGridView1T.CurrentCell = Nothing
                Редактор_траншеи.DataGridView1T.ClearSelection()
                ' The notice is built and shown only after the row is finished. A failure here
                ' does not undo the row.
                Try

                    ' Building the notice and setting its Height both sit inside the Try, so an
                    ' error in either skips Show but not Close.
                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If

            ' Same steps and column layout as Varint 1, aimed at DataGridView1D.
            If Varint = 3 Then
                'БТ/Дно
                If ComboBox6.Text = "" Then
                    ' Varint 3 fills DataGridView1D with the Varint 1 layout, including the layer
                    ' rule, the read-only unit column and the column 5 rule for cable.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                Редактор_траншеи.DataGridView1D.Rows.Add()
                'Добавляем порядчный
                Редактор_траншеи.DataGridView1D.Item(0, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView1D.RowCount)
                'Добавляем Наименование
                Редактор_траншеи.DataGridView1D.Item(1, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView1D.Item(1, Редактор_траншеи.DataGridView1D.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView1D.Item(6, Редактор_траншеи.DataGridView1D.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                'Добавляем next
                If ComboBox1.SelectedItem <> "!Кабельная продукция" AndAlso Первоначальная_База.DataGridView6.Item(3, NomPoz).Value = "Слой" Then
                    ' The layer rule again decides between column 2 and column 3 for the quantity.
                    If ComboBox6.Text = "м2" Then
                        Редактор_траншеи.DataGridView1D.Item(2, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = TextBox5.Text
                        Редактор_траншеи.DataGridView1D.Item(3, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1D.Item(3, Редактор_траншеи.DataGridView1D.RowCount - 1).ReadOnly = True
                    Else
                        Редактор_траншеи.DataGridView1D.Item(2, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1D.Item(2, Редактор_траншеи.DataGridView1D.RowCount - 1).ReadOnly = True
                        Редактор_траншеи.DataGridView1D.Item(3, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = TextBox5.Text
                    End If
                Else
                    Редактор_траншеи.DataGridView1D.Item(3, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = TextBox5.Text
                End If
                'Добавляем Ед.Изм
                If ComboBox6.Text = "м2" Then Редактор_траншеи.DataGridView1D.Item(4, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = "м²"
                ' After the three unit lines, column 4 always has a value. The tests for "м2",
                ' "м3" and neither cover every text, and ComboBox6 is known to be non-empty here.
                If ComboBox6.Text = "м3" Then Редактор_траншеи.DataGridView1D.Item(4, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = "м³"
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Редактор_траншеи.DataGridView1D.Item(4, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = ComboBox6.Text
                Редактор_траншеи.DataGridView1D.Item(4, Редактор_траншеи.DataGridView1D.RowCount - 1).ReadOnly = True
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' Only the cable branch sets the read-only state of column 5. Non-cable rows
                    ' leave it as the grid makes it.
                    Try
                        ' The first cable match wins, and with no match the notes stay empty.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                Редактор_траншеи.DataGridView1D.Item(1, Редактор_траншеи.DataGridView1D.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                ' "A^B" puts "A" in column 6 and "A^B" in column 9.
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView1D.Item(6, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView1D.Item(6, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView1D.Item(9, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    ' Pieces lock column 5 for cable rows.
                    If ComboBox6.Text = "шт." Then Редактор_траншеи.DataGridView1D.Item(5, Редактор_траншеи.DataGridView1D.RowCount - 1).ReadOnly = True Else Редактор_траншеи.DataGridView1D.Item(5, Редактор_траншеи.DataGridView1D.RowCount - 1).ReadOnly = False
                    Редактор_траншеи.DataGridView1D.Item(8, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = "Кабель"
                Else
                    Try
                        For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                Редактор_траншеи.DataGridView1D.Item(1, Редактор_траншеи.DataGridView1D.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                ' A note "A" with no "^" puts "A" in both column 6 and column 9.
                                Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView1D.Item(6, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = forestArm(0)
                                End If
                                Редактор_траншеи.DataGridView1D.Item(9, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView1D.Item(8, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = "Дополнительно!"
                End If
                Редактор_траншеи.DataGridView1D.CurrentCell = Nothing
                Редактор_траншеи.DataGridView1D.ClearSelection()


                ' CurrentCell = Nothing and ClearSelection both run before the notice, so the new
                ' row is not highlighted when the notice appears.
                Try
                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If

            ' In this table the quantity is column 4 and the unit column 5. Notes go to column 6,
            ' the full note to 11, the catalog price-side value to 12 and the type to 10.
            If Varint = 4 Then
                'Универ УТ
                If ComboBox6.Text = "" Then
                    ' This block never reads NomPoz, and the catalogue row is found by name alone.
                    ' The empty-unit check comes first, so an empty ComboBox6 shows this message
                    ' rather than the area message below.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    ' Exit Sub here also skips the area check below, so only one message is shown
                    ' per click.
                    Exit Sub
                End If
                ' Area is refused for this table before a row is added.
                If ComboBox6.Text = "м2" Then
                    ' This table has no layer rule and any quantity goes to column 4, so "м2" is
                    ' refused instead of being put in a separate area column.
                    MsgBox("Нельзя добавить площадь!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                Редактор_траншеи.DataGridView2U.Rows.Add()
                'Добавляем порядчный
                Редактор_траншеи.DataGridView2U.Item(0, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView2U.RowCount)
                'Добавляем Наименование
                Редактор_траншеи.DataGridView2U.Item(1, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView2U.Item(1, Редактор_траншеи.DataGridView2U.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView2U.Item(6, Редактор_траншеи.DataGridView2U.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                'Добавляем next
                Редактор_траншеи.DataGridView2U.Item(2, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = True

                'кол-во
                Редактор_траншеи.DataGridView2U.Item(4, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = TextBox5.Text
                'step to
                Редактор_траншеи.DataGridView2U.Item(7, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = True

                'подрядчик
                Редактор_траншеи.DataGridView2U.Item(8, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = ""

                'Добавляем Ед.Изм
                If ComboBox6.Text = "м3" Then Редактор_траншеи.DataGridView2U.Item(5, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = "м³"
                ' Area was refused above, so only "м3" is converted and any other unit is copied.
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Редактор_траншеи.DataGridView2U.Item(5, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = ComboBox6.Text
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' Column 12 takes catalog column 5 for cable and column 16 for other items.
                    Try
                        ' Columns 2 and 7 are set to True and column 8 is cleared before this
                        ' lookup, for cable and other items alike.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                Редактор_траншеи.DataGridView2U.Item(1, Редактор_траншеи.DataGridView2U.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                ' Column 6 gets the note up to the first "^", and column 11 keeps
                                ' all of it.
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                ' Column 12 below is read from catalogue column 5 as text. A
                                ' missing value throws after columns 6 and 11 are written, so
                                ' those keep their values and only column 12 stays empty.
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView2U.Item(6, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView2U.Item(6, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2U.Item(11, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                Редактор_траншеи.DataGridView2U.Item(12, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView2U.Item(10, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = "Кабель"
                Else
                    ' A failed lookup leaves columns 6, 11 and 12 empty, but column 10 is still
                    ' set.
                    Try
                        For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                Редактор_траншеи.DataGridView2U.Item(1, Редактор_траншеи.DataGridView2U.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView2U.Item(6, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView2U.Item(6, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2U.Item(11, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                Редактор_траншеи.DataGridView2U.Item(12, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView2U.Item(10, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = "Дополнительно!"
                End If
                Редактор_траншеи.DataGridView2U.CurrentCell = Nothing
                Редактор_траншеи.DataGridView2U.ClearSelection()

                Try
                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If

            ' Same layout as Varint 4, aimed at DataGridView2G.
            If Varint = 7 Then
                'Гофра 
                If ComboBox6.Text = "" Then
                    ' Varint 7 sets columns 2 and 7 to True and clears column 8 for every item,
                    ' the same as Varint 4, and it never reads NomPoz.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                ' Area is refused before any row is added.
                If ComboBox6.Text = "м2" Then
                    ' Area is refused because this grid has only the one quantity column 4, with
                    ' no separate area column like column 2 of DataGridView1.
                    MsgBox("Нельзя добавить площадь!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                Редактор_траншеи.DataGridView2G.Rows.Add()
                'Добавляем порядчный
                Редактор_траншеи.DataGridView2G.Item(0, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView2G.RowCount)
                'Добавляем Наименование
                Редактор_траншеи.DataGridView2G.Item(1, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView2G.Item(1, Редактор_траншеи.DataGridView2G.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView2G.Item(6, Редактор_траншеи.DataGridView2G.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                'Добавляем next
                Редактор_траншеи.DataGridView2G.Item(2, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = True ' Next

                'кол-во
                Редактор_траншеи.DataGridView2G.Item(4, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = TextBox5.Text
                'step to
                Редактор_траншеи.DataGridView2G.Item(7, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = True

                'подрядчик
                Редактор_траншеи.DataGridView2G.Item(8, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = ""

                'Добавляем Ед.Изм
                If ComboBox6.Text = "м3" Then Редактор_траншеи.DataGridView2G.Item(5, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = "м³"
                ' Only "м3" is converted here, since area cannot reach this line.
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Редактор_траншеи.DataGridView2G.Item(5, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = ComboBox6.Text
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' Both lookups write columns 6, 11 and 12 in that order. Column 10 is written
                    ' after the Try in either branch, so it is set even when nothing matched.
                    Try
                        ' The first cable match fills columns 6, 11 and 12.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                Редактор_траншеи.DataGridView2G.Item(1, Редактор_траншеи.DataGridView2G.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                ' For example, a note "A^B" with catalogue column 5 "X" gives
                                ' column 6 "A", column 11 "A^B" and column 12 "X".
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView2G.Item(6, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView2G.Item(6, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2G.Item(11, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                Редактор_траншеи.DataGridView2G.Item(12, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView2G.Item(10, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = "Кабель"
                Else
                    ' A DataGridView6 row whose column 9 is an empty string still forms a key, "A
                    ' " with a trailing space, which ComboBox3 must equal exactly to match.
                    Try
                        For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                Редактор_траншеи.DataGridView2G.Item(1, Редактор_траншеи.DataGridView2G.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                ' For other items column 12 takes catalog column 16.
                                Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView2G.Item(6, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView2G.Item(6, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2G.Item(11, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                Редактор_траншеи.DataGridView2G.Item(12, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView2G.Item(10, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = "Дополнительно!"
                End If
                Редактор_траншеи.DataGridView2G.CurrentCell = Nothing
                Редактор_траншеи.DataGridView2G.ClearSelection()

                Try

                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If

            ' In DataGridView2M the quantity goes in column 3, the unit in column 4, and column 5
            ' is cleared. Column 2 is set only when ComboBox1 is not "Работа".
            If Varint = 9 Then
                'Монтаж
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                ' Area is refused before any row is added.
                If ComboBox6.Text = "м2" Then
                    MsgBox("Нельзя добавить площадь!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                Редактор_траншеи.DataGridView2M.Rows.Add()
                'Добавляем порядчный
                Редактор_траншеи.DataGridView2M.Item(0, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView2M.RowCount)
                'Добавляем Наименование
                Редактор_траншеи.DataGridView2M.Item(1, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView2M.Item(1, Редактор_траншеи.DataGridView2M.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView2M.Item(6, Редактор_траншеи.DataGridView2M.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                'Добавляем next
                If ComboBox1.Text <> "Работа" Then Редактор_траншеи.DataGridView2M.Item(2, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = True ' Next
                'кол-во
                Редактор_траншеи.DataGridView2M.Item(3, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = TextBox5.Text
                'step to
                Редактор_траншеи.DataGridView2M.Item(7, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = True

                'подрядчик
                Редактор_траншеи.DataGridView2M.Item(8, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = ""

                'Добавляем Ед.Изм
                If ComboBox6.Text = "м3" Then Редактор_траншеи.DataGridView2M.Item(4, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = "м³"
                ' Only "м3" is converted, and any other unit is copied as typed.
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Редактор_траншеи.DataGridView2M.Item(4, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = ComboBox6.Text
                Редактор_траншеи.DataGridView2M.Item(5, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = ""
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' Column 2 above depends on ComboBox1.Text, while this cable test reads
                    ' ComboBox1.SelectedItem. Both read the group combo, but in different ways.
                    Try
                        ' Notes go to column 6, the full note to 11, and catalog column 5 or 16 to
                        ' 12.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                Редактор_траншеи.DataGridView2M.Item(1, Редактор_траншеи.DataGridView2M.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                ' In this grid column 6 still gets the note head, and column 5,
                                ' cleared above, stays empty.
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView2M.Item(6, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView2M.Item(6, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2M.Item(11, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                Редактор_траншеи.DataGridView2M.Item(12, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView2M.Item(10, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = "Кабель"
                Else
                    ' Column 10 is "Дополнительно!" for every non-cable item here, including
                    ' "Работа" items whose column 2 was left unset.
                    Try
                        For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                Редактор_траншеи.DataGridView2M.Item(1, Редактор_траншеи.DataGridView2M.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                ' The note comes from catalogue column 12, so column 11 of
                                ' DataGridView2M receives the whole column 12 text.
                                Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView2M.Item(6, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView2M.Item(6, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2M.Item(11, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                Редактор_траншеи.DataGridView2M.Item(12, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView2M.Item(10, Редактор_траншеи.DataGridView2M.RowCount - 1).Value = "Дополнительно!"
                End If
                Редактор_траншеи.DataGridView2M.CurrentCell = Nothing
                Редактор_траншеи.DataGridView2M.ClearSelection()

                Try

                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If
            ' In DataGridView100 the quantity is written to both column 3 and column 7. The unit
            ' in column 4 is copied to column 8, and notes go to column 5.
            If Varint = 10 Then
                'Пусконаладочные работы / Демонтаж
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                ' Area is refused before any row is added.
                If ComboBox6.Text = "м2" Then
                    MsgBox("Нельзя добавить площадь!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                Редактор_траншеи.DataGridView100.Rows.Add()
                'Добавляем порядчный
                Редактор_траншеи.DataGridView100.Item(0, Редактор_траншеи.DataGridView100.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView100.RowCount)
                'Добавляем Наименование
                Редактор_траншеи.DataGridView100.Item(1, Редактор_траншеи.DataGridView100.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView100.Item(1, Редактор_траншеи.DataGridView100.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView100.Item(5, Редактор_траншеи.DataGridView100.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                'Добавляем next
                If ComboBox1.Text <> "Работа" Then Редактор_траншеи.DataGridView100.Item(2, Редактор_траншеи.DataGridView100.RowCount - 1).Value = True ' Next
                'кол-во
                Редактор_траншеи.DataGridView100.Item(3, Редактор_траншеи.DataGridView100.RowCount - 1).Value = TextBox5.Text
                Редактор_траншеи.DataGridView100.Item(7, Редактор_траншеи.DataGridView100.RowCount - 1).Value = TextBox5.Text
                'step to
                Редактор_траншеи.DataGridView100.Item(6, Редактор_траншеи.DataGridView100.RowCount - 1).Value = True

                'подрядчик
                Редактор_траншеи.DataGridView100.Item(9, Редактор_траншеи.DataGridView100.RowCount - 1).Value = ""

                'Добавляем Ед.Изм
                If ComboBox6.Text = "м3" Then Редактор_траншеи.DataGridView100.Item(4, Редактор_траншеи.DataGridView100.RowCount - 1).Value = "м³"
                ' The next line copies column 4 into column 8, so the unit must be set first.
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Редактор_траншеи.DataGridView100.Item(4, Редактор_траншеи.DataGridView100.RowCount - 1).Value = ComboBox6.Text
                Редактор_траншеи.DataGridView100.Item(8, Редактор_траншеи.DataGridView100.RowCount - 1).Value = Редактор_траншеи.DataGridView100.Item(4, Редактор_траншеи.DataGridView100.RowCount - 1).Value
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' In this grid column 6 holds the True step flag, so the note head goes to
                    ' column 5 instead. The flag set above is therefore kept.
                    Try
                        ' Here the note up to the first "^" goes to column 5, not column 6.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                Редактор_траншеи.DataGridView100.Item(1, Редактор_траншеи.DataGridView100.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView100.Item(5, Редактор_траншеи.DataGridView100.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView100.Item(5, Редактор_траншеи.DataGridView100.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView100.Item(11, Редактор_траншеи.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                Редактор_траншеи.DataGridView100.Item(12, Редактор_траншеи.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView100.Item(10, Редактор_траншеи.DataGridView100.RowCount - 1).Value = "Кабель"
                Else
                    ' Non-cable rows take column 12 from catalogue column 16, as in the other
                    ' grids that have a column 12.
                    Try
                        For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                Редактор_траншеи.DataGridView100.Item(1, Редактор_траншеи.DataGridView100.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                ' A note "A^B" gives column 5 "A" and column 11 "A^B".
                                Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView100.Item(5, Редактор_траншеи.DataGridView100.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView100.Item(5, Редактор_траншеи.DataGridView100.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView100.Item(11, Редактор_траншеи.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                Редактор_траншеи.DataGridView100.Item(12, Редактор_траншеи.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView100.Item(10, Редактор_траншеи.DataGridView100.RowCount - 1).Value = "Дополнительно!"
                End If
                Редактор_траншеи.DataGridView100.CurrentCell = Nothing
                Редактор_траншеи.DataGridView100.ClearSelection()

                ' The row holds the quantity twice, in columns 3 and 7, and the unit twice, in
                ' columns 4 and 8. This code does not carry a later edit of one copy over to the
                ' other.
                Try

                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If
            ' Same layout as Varint 10, aimed at DataGridView2O.
            If Varint = 12 Then
                'ПМР прочее
                If ComboBox6.Text = "" Then
                    ' Varint 12 is tested before Varint 11 in the code. The order does not matter,
                    ' because each block matches a single value.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                ' Area is refused before any row is added.
                If ComboBox6.Text = "м2" Then
                    MsgBox("Нельзя добавить площадь!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                Редактор_траншеи.DataGridView2O.Rows.Add()
                'Добавляем порядчный
                Редактор_траншеи.DataGridView2O.Item(0, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView2O.RowCount)
                'Добавляем Наименование
                Редактор_траншеи.DataGridView2O.Item(1, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView2O.Item(1, Редактор_траншеи.DataGridView2O.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView2O.Item(5, Редактор_траншеи.DataGridView2O.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                'Добавляем next
                If ComboBox1.Text <> "Работа" Then Редактор_траншеи.DataGridView2O.Item(2, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = True ' Next
                'кол-во
                Редактор_траншеи.DataGridView2O.Item(3, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = TextBox5.Text
                Редактор_траншеи.DataGridView2O.Item(7, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = TextBox5.Text
                'step to
                Редактор_траншеи.DataGridView2O.Item(6, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = True

                'подрядчик
                Редактор_траншеи.DataGridView2O.Item(9, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = ""

                'Добавляем Ед.Изм
                If ComboBox6.Text = "м3" Then Редактор_траншеи.DataGridView2O.Item(4, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = "м³"
                ' Column 8 copies this unit on the next line, so the unit is set first.
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Редактор_траншеи.DataGridView2O.Item(4, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = ComboBox6.Text
                Редактор_траншеи.DataGridView2O.Item(8, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = Редактор_траншеи.DataGridView2O.Item(4, Редактор_траншеи.DataGridView2O.RowCount - 1).Value
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' Column 10 gets "Кабель" after this Try, so a cable row is marked as cable
                    ' even when its catalogue entry is not found.
                    Try
                        ' The note up to the first "^" goes to column 5, and the whole note to
                        ' column 11.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                Редактор_траншеи.DataGridView2O.Item(1, Редактор_траншеи.DataGridView2O.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView2O.Item(5, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView2O.Item(5, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2O.Item(11, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                Редактор_траншеи.DataGridView2O.Item(12, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView2O.Item(10, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = "Кабель"
                Else
                    ' As in Varint 10, column 2 was set only when ComboBox1.Text is not "Работа".
                    ' The lookup below does not depend on that.
                    Try
                        For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                Редактор_траншеи.DataGridView2O.Item(1, Редактор_траншеи.DataGridView2O.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView2O.Item(5, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView2O.Item(5, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2O.Item(11, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                Редактор_траншеи.DataGridView2O.Item(12, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView2O.Item(10, Редактор_траншеи.DataGridView2O.RowCount - 1).Value = "Дополнительно!"
                End If
                Редактор_траншеи.DataGridView2O.CurrentCell = Nothing
                Редактор_траншеи.DataGridView2O.ClearSelection()

                Try

                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If
            ' Same layout as Varint 10, aimed at DataGridView2P.
            If Varint = 11 Then
                'Демонтаж прочее
                If ComboBox6.Text = "" Then
                    ' With ComboBox6 "м3", column 4 and then column 8 both read "м³", and with
                    ' "шт." both read "шт.", because column 8 copies column 4.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                ' Area is refused before any row is added.
                If ComboBox6.Text = "м2" Then
                    MsgBox("Нельзя добавить площадь!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                Редактор_траншеи.DataGridView2P.Rows.Add()
                'Добавляем порядчный
                Редактор_траншеи.DataGridView2P.Item(0, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView2P.RowCount)
                'Добавляем Наименование
                Редактор_траншеи.DataGridView2P.Item(1, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView2P.Item(1, Редактор_траншеи.DataGridView2P.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView2P.Item(5, Редактор_траншеи.DataGridView2P.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                'Добавляем next
                If ComboBox1.Text <> "Работа" Then Редактор_траншеи.DataGridView2P.Item(2, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = True ' Next
                'кол-во
                Редактор_траншеи.DataGridView2P.Item(3, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = TextBox5.Text
                Редактор_траншеи.DataGridView2P.Item(7, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = TextBox5.Text
                'step to
                Редактор_траншеи.DataGridView2P.Item(6, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = True

                'подрядчик
                Редактор_траншеи.DataGridView2P.Item(9, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = ""

                'Добавляем Ед.Изм
                If ComboBox6.Text = "м3" Then Редактор_траншеи.DataGridView2P.Item(4, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = "м³"
                ' Column 8 copies this unit on the next line.
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Редактор_траншеи.DataGridView2P.Item(4, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = ComboBox6.Text
                Редактор_траншеи.DataGridView2P.Item(8, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = Редактор_траншеи.DataGridView2P.Item(4, Редактор_траншеи.DataGridView2P.RowCount - 1).Value
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' Both lookups use the same columns of DataGridView2P: 5 for the note head, 11
                    ' for the full note and 12 for catalogue column 5 or 16. Column 10 then takes
                    ' the type.
                    Try
                        ' The first match fills columns 5, 11 and 12.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                Редактор_траншеи.DataGridView2P.Item(1, Редактор_траншеи.DataGridView2P.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                ' For example, a note "A^B^C" with catalogue column 5 "X" gives
                                ' grid column 5 "A", column 11 "A^B^C" and column 12 "X".
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView2P.Item(5, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView2P.Item(5, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2P.Item(11, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                Редактор_траншеи.DataGridView2P.Item(12, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView2P.Item(10, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = "Кабель"
                Else
                    Try
                        For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                Редактор_траншеи.DataGridView2P.Item(1, Редактор_траншеи.DataGridView2P.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Редактор_траншеи.DataGridView2P.Item(5, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = forestArm(0)
                                Else
                                    Редактор_траншеи.DataGridView2P.Item(5, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2P.Item(11, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                Редактор_траншеи.DataGridView2P.Item(12, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.DataGridView2P.Item(10, Редактор_траншеи.DataGridView2P.RowCount - 1).Value = "Дополнительно!"
                End If
                Редактор_траншеи.DataGridView2P.CurrentCell = Nothing
                Редактор_траншеи.DataGridView2P.ClearSelection()
                Try

                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If
            '###########отдельно в отдельной таблице
            If Varint = 55 Then
                ' This adds to DataGridView100 of another form, using the same layout as Varint
                ' 10.
                If ComboBox6.Text = "" Then
                    ' Unlike Varint 10, this block sets column 2 to True for every item, with no
                    ' ComboBox1 "Работа" test, and it never reads NomPoz.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                Кабельное_освещение_Редактор_опоры.DataGridView100.Rows.Add()
                'Добавляем порядчный
                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(0, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = CStr(Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount)
                'Добавляем Наименование
                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(1, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = ComboBox3.Text
                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(1, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(5, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                'Добавляем next
                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(2, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = True ' Next
                'кол-во
                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(3, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = TextBox5.Text
                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(7, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = TextBox5.Text
                'step to
                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(6, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = True

                'подрядчик
                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(9, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = ""

                'Добавляем Ед.Изм
                If ComboBox6.Text = "м3" Then Кабельное_освещение_Редактор_опоры.DataGridView100.Item(4, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = "м³"
                ' Area is not refused in this block. For "м2" neither unit line applies, so
                ' columns 4 and 8 stay empty.
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Кабельное_освещение_Редактор_опоры.DataGridView100.Item(4, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = ComboBox6.Text
                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(8, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = Кабельное_освещение_Редактор_опоры.DataGridView100.Item(4, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' The lookups still read Первоначальная_База, the same catalogue as the
                    ' Редактор_траншеи blocks. Only the target grid is on another form.
                    Try
                        ' The note up to the first "^" goes to column 5, and the whole note to
                        ' column 11.
                        For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(1, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Кабельное_освещение_Редактор_опоры.DataGridView100.Item(5, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = forestArm(0)
                                Else
                                    Кабельное_освещение_Редактор_опоры.DataGridView100.Item(5, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = ""
                                End If
                                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(11, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(12, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Кабельное_освещение_Редактор_опоры.DataGridView100.Item(10, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = "Кабель"
                Else
                    Try
                        For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                            If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(1, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                If forestArm.Length > 0 Then
                                    Кабельное_освещение_Редактор_опоры.DataGridView100.Item(5, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = forestArm(0)
                                Else
                                    Кабельное_освещение_Редактор_опоры.DataGridView100.Item(5, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = ""
                                End If
                                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(11, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                Кабельное_освещение_Редактор_опоры.DataGridView100.Item(12, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, vr).Value.ToString()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Кабельное_освещение_Редактор_опоры.DataGridView100.Item(10, Кабельное_освещение_Редактор_опоры.DataGridView100.RowCount - 1).Value = "Дополнительно!"
                End If
                Кабельное_освещение_Редактор_опоры.DataGridView100.CurrentCell = Nothing
                Кабельное_освещение_Редактор_опоры.DataGridView100.ClearSelection()

                Try

                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                ' Close runs after the row is added to the other form's grid. That form is not
                ' shown or activated here.
                Close()
            End If
            ' On the DataGridView3 path the catalogue is read at NomPoz. On the DataGridView100
            ' path it is searched by ComboBox3 as in Varint 10, and NomPoz is not read there at
            ' all.
            If Varint = 5 Then
                'кабель 1/2/5/6
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                ' KOFSPEC outside 3 to 6 adds the item to DataGridView3. KOFSPEC 3, 4, 5 or 6 adds
                ' it to DataGridView100 instead, and 4 also folds that table into a DataGridView81
                ' row.
                If Кабель_спецификация.KOFSPEC <> 3 And Кабель_спецификация.KOFSPEC <> 4 And Кабель_спецификация.KOFSPEC <> 5 And Кабель_спецификация.KOFSPEC <> 6 Then
                    ' Area is refused for the DataGridView3 path before any row is added, so a
                    ' refusal leaves the grid as it was.
                    If ComboBox6.Text = "м2" Then
                        MsgBox("Нельзя добавить площадь!!!", vbCritical + vbSystemModal, "Ошибка")
                        ' Leaving here means neither path of Varint 5 adds a row, so DataGridView3
                        ' and DataGridView100 stay as they were.
                        Exit Sub
                    End If
                    Кабель_спецификация.DataGridView3.Rows.Add()
                    'Добавляем порядчный
                    Кабель_спецификация.DataGridView3.Item(0, Кабель_спецификация.DataGridView3.RowCount - 1).Value = CStr(Кабель_спецификация.DataGridView3.RowCount)
                    'Добавляем Наименование
                    Кабель_спецификация.DataGridView3.Item(1, Кабель_спецификация.DataGridView3.RowCount - 1).Value = ComboBox3.Text
                    Кабель_спецификация.DataGridView3.Item(1, Кабель_спецификация.DataGridView3.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Кабель_спецификация.DataGridView3.Item(2, Кабель_спецификация.DataGridView3.RowCount - 1).Value = True ' Next

                    ' The layer test reads DataGridView6 at NomPoz, so it is skipped for cable,
                    ' whose NomPoz points into DataGridView7.
                    If ComboBox1.SelectedItem <> "!Кабельная продукция" AndAlso Первоначальная_База.DataGridView6.Item(3, NomPoz).Value = "Слой" Then
                        If ComboBox6.Text = "м2" Then
                            If Кабель_спецификация.KOFSPEC = 1 Then
                                Кабель_спецификация.DataGridView3.Item(3, Кабель_спецификация.DataGridView3.RowCount - 1).Value = TextBox5.Text
                            Else
                                MsgBox("Площадь добавить нельзя!!!", vbCritical + vbSystemModal, "Ошибка")
                                Exit Sub
                            End If
                        Else
                            Кабель_спецификация.DataGridView3.Item(4, Кабель_спецификация.DataGridView3.RowCount - 1).Value = TextBox5.Text
                        End If
                    Else
                        Кабель_спецификация.DataGridView3.Item(4, Кабель_спецификация.DataGridView3.RowCount - 1).Value = TextBox5.Text
                    End If
                    'Добавляем Ед.Изм
                    If ComboBox6.Text = "м2" Then Кабель_спецификация.DataGridView3.Item(5, Кабель_спецификация.DataGridView3.RowCount - 1).Value = "м²"
                    If ComboBox6.Text = "м3" Then Кабель_спецификация.DataGridView3.Item(5, Кабель_спецификация.DataGridView3.RowCount - 1).Value = "м³"
                    If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Кабель_спецификация.DataGridView3.Item(5, Кабель_спецификация.DataGridView3.RowCount - 1).Value = ComboBox6.Text
                    ' This path reads the catalog at NomPoz instead of searching by name. NomPoz
                    ' must therefore be the chosen item's index in DataGridView7 for cable and in
                    ' DataGridView6 otherwise.
                    If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                        ' The tooltip, notes and column 14 come from DataGridView7 at NomPoz
                        ' without comparing ComboBox3. They agree with the name in column 1 only
                        ' if NomPoz points at the row named in ComboBox3.
                        Try
                            Кабель_спецификация.DataGridView3.Item(1, Кабель_спецификация.DataGridView3.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, NomPoz).Value
                            ' Column 7 shows the note up to the first "^", and column 12 keeps the
                            ' whole note. Column 14 takes the catalog's column 5 for cable.
                            Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, NomPoz).Value.ToString().Split(New Char() {"^"c})
                            If forestArm.Length > 0 Then
                                Кабель_спецификация.DataGridView3.Item(7, Кабель_спецификация.DataGridView3.RowCount - 1).Value = forestArm(0)
                            Else
                                Кабель_спецификация.DataGridView3.Item(7, Кабель_спецификация.DataGridView3.RowCount - 1).Value = ""
                            End If
                            Кабель_спецификация.DataGridView3.Item(12, Кабель_спецификация.DataGridView3.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, NomPoz).Value.ToString()
                            Кабель_спецификация.DataGridView3.Item(14, Кабель_спецификация.DataGridView3.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, NomPoz).Value.ToString()
                        Catch ex As Exception
                        End Try
                        Кабель_спецификация.DataGridView3.Item(13, Кабель_спецификация.DataGridView3.RowCount - 1).Value = "Кабель"
                    Else
                        ' Errors in this block only lose the tooltip and notes. The column 13
                        ' value read after End Try is not covered and ends the click in the outer
                        ' handler.
                        Try
                            Кабель_спецификация.DataGridView3.Item(1, Кабель_спецификация.DataGridView3.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, NomPoz).Value
                            ' For other items column 14 takes catalog column 16, and column 13
                            ' takes catalog column 4 instead of the fixed "Кабель".
                            Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, NomPoz).Value.ToString().Split(New Char() {"^"c})
                            If forestArm.Length > 0 Then
                                Кабель_спецификация.DataGridView3.Item(7, Кабель_спецификация.DataGridView3.RowCount - 1).Value = forestArm(0)
                            Else
                                Кабель_спецификация.DataGridView3.Item(7, Кабель_спецификация.DataGridView3.RowCount - 1).Value = ""
                            End If
                            Кабель_спецификация.DataGridView3.Item(12, Кабель_спецификация.DataGridView3.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, NomPoz).Value.ToString()
                            Кабель_спецификация.DataGridView3.Item(14, Кабель_спецификация.DataGridView3.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, NomPoz).Value.ToString()
                        Catch ex As Exception
                        End Try
                        Кабель_спецификация.DataGridView3.Item(13, Кабель_спецификация.DataGridView3.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(4, NomPoz).Value
                    End If
                    Кабель_спецификация.DataGridView3.Item(8, Кабель_спецификация.DataGridView3.RowCount - 1).Value = True
                    'Добавляем next
                    Кабель_спецификация.DataGridView3.Item(9, Кабель_спецификация.DataGridView3.RowCount - 1).Value = ""
                    Кабель_спецификация.DataGridView3.Item(7, Кабель_спецификация.DataGridView3.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                    Кабель_спецификация.DataGridView3.CurrentCell = Nothing
                    Кабель_спецификация.DataGridView3.ClearSelection()
                    Кабель_спецификация.DataGridView3.Rows(Кабель_спецификация.DataGridView3.RowCount - 1).Selected = True

                Else
                    Кабель_спецификация.DataGridView100.Rows.Add()
                    'Добавляем порядчный
                    Кабель_спецификация.DataGridView100.Item(0, Кабель_спецификация.DataGridView100.RowCount - 1).Value = CStr(Кабель_спецификация.DataGridView100.RowCount)
                    'Добавляем Наименование
                    Кабель_спецификация.DataGridView100.Item(1, Кабель_спецификация.DataGridView100.RowCount - 1).Value = ComboBox3.Text
                    Кабель_спецификация.DataGridView100.Item(1, Кабель_спецификация.DataGridView100.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Кабель_спецификация.DataGridView100.Item(5, Кабель_спецификация.DataGridView100.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Кабель_спецификация.DataGridView100.Item(2, Кабель_спецификация.DataGridView100.RowCount - 1).Value = True ' Next
                    'кол-во
                    Кабель_спецификация.DataGridView100.Item(3, Кабель_спецификация.DataGridView100.RowCount - 1).Value = TextBox5.Text
                    Кабель_спецификация.DataGridView100.Item(7, Кабель_спецификация.DataGridView100.RowCount - 1).Value = TextBox5.Text
                    'step to
                    Кабель_спецификация.DataGridView100.Item(6, Кабель_спецификация.DataGridView100.RowCount - 1).Value = True

                    'подрядчик
                    Кабель_спецификация.DataGridView100.Item(9, Кабель_спецификация.DataGridView100.RowCount - 1).Value = ""

                    'Добавляем Ед.Изм
                    If ComboBox6.Text = "м3" Then Кабель_спецификация.DataGridView100.Item(4, Кабель_спецификация.DataGridView100.RowCount - 1).Value = "м³"
                    ' Area is not refused on this path. For "м2" neither unit line applies, so
                    ' columns 4 and 8 stay empty.
                    If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Кабель_спецификация.DataGridView100.Item(4, Кабель_спецификация.DataGridView100.RowCount - 1).Value = ComboBox6.Text
                    Кабель_спецификация.DataGridView100.Item(8, Кабель_спецификация.DataGridView100.RowCount - 1).Value = Кабель_спецификация.DataGridView100.Item(4, Кабель_спецификация.DataGridView100.RowCount - 1).Value
                    'Автодобавление длины кабеля
                    If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                        ' The name search here starts from row 0 of DataGridView7 on every click,
                        ' and the first exact key match is the only row read.
                        Try
                            For vr As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                                If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr).Value Then
                                    Кабель_спецификация.DataGridView100.Item(1, Кабель_спецификация.DataGridView100.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, vr).Value
                                    Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString().Split(New Char() {"^"c})
                                    If forestArm.Length > 0 Then
                                        Кабель_спецификация.DataGridView100.Item(5, Кабель_спецификация.DataGridView100.RowCount - 1).Value = forestArm(0)
                                    Else
                                        Кабель_спецификация.DataGridView100.Item(5, Кабель_спецификация.DataGridView100.RowCount - 1).Value = ""
                                    End If
                                    Кабель_спецификация.DataGridView100.Item(11, Кабель_спецификация.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, vr).Value.ToString()
                                    Кабель_спецификация.DataGridView100.Item(12, Кабель_спецификация.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, vr).Value.ToString()
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Кабель_спецификация.DataGridView100.Item(10, Кабель_спецификация.DataGridView100.RowCount - 1).Value = "Кабель"
                    Else
                        Try
                            For vr As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                                If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr).Value Then
                                    Кабель_спецификация.DataGridView100.Item(1, Кабель_спецификация.DataGridView100.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, vr).Value
                                    Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString().Split(New Char() {"^"c})
                                    If forestArm.Length > 0 Then
                                        Кабель_спецификация.DataGridView100.Item(5, Кабель_спецификация.DataGridView100.RowCount - 1).Value = forestArm(0)
                                    Else
                                        Кабель_спецификация.DataGridView100.Item(5, Кабель_спецификация.DataGridView100.RowCount - 1).Value = ""
                                    End If
                                    Кабель_спецификация.DataGridView100.Item(11, Кабель_спецификация.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, vr).Value.ToString()
                                    Кабель_спецификация.DataGridView100.Item(12, Кабель_спецификация.DataGridView100.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, vr).Value.ToString()
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Кабель_спецификация.DataGridView100.Item(10, Кабель_спецификация.DataGridView100.RowCount - 1).Value = "Дополнительно!"
                    End If

                    Кабель_спецификация.DataGridView100.CurrentCell = Nothing
                    Кабель_спецификация.DataGridView100.ClearSelection()
                    '10 Добавленные итоги 81
                    If Кабель_спецификация.KOFSPEC = 4 Then
                        ' This runs after the new row was added to DataGridView100, so the packed
                        ' string includes that row.
                        Try
                            Кабель_спецификация.DataGridView100.CurrentCell = Nothing
                            Кабель_спецификация.DataGridView100.ClearSelection()
                            ' For KOFSPEC 4 the whole DataGridView100 table is packed into one
                            ' string. Fields of a row are joined by "*" and rows by "^", and the
                            ' check boxes in columns 2 and 6 are written as "1" or "0".
                            Dim sostavStroka As String = ""
                            ' Columns 1 to 10 are written in order and column 0 is left out. A row
                            ' X, True, 5, м, n, True, 5, м, "", Кабель becomes
                            ' "X*1*5*м*n*1*5*м**Кабель".
                            For jh As Integer = 0 To Кабель_спецификация.DataGridView100.RowCount - 1 Step +1
                                ' Reading rows 0 to RowCount - 1 includes the row just added. With
                                ' three rows, the string has three segments joined by two "^".
                                If jh = 0 Then
                                    sostavStroka = Кабель_спецификация.DataGridView100(1, jh).Value
                                    ' A check box that reads True gives "1". Any other value,
                                    ' including an unset cell, gives "0".
                                    If Кабель_спецификация.DataGridView100(2, jh).Value = True Then sostavStroka = sostavStroka + "*1" Else sostavStroka = sostavStroka + "*0"
                                    ' Columns 3, 4 and 5 follow in order, each after a "*": the
                                    ' quantity, the unit and the note head written by this path.
                                    sostavStroka = sostavStroka + "*" + Кабель_спецификация.DataGridView100(3, jh).Value + "*" + Кабель_спецификация.DataGridView100(4, jh).Value + "*" + Кабель_спецификация.DataGridView100(5, jh).Value
                                    ' Rows added by this path always have column 6 set to True, so
                                    ' their segments always carry "1" in this place.
                                    If Кабель_спецификация.DataGridView100(6, jh).Value = True Then sostavStroka = sostavStroka + "*1" Else sostavStroka = sostavStroka + "*0"
                                    ' Columns 7 to 10 close the segment: the second quantity copy,
                                    ' the copied unit, column 9, which this code clears, and the
                                    ' type "Кабель" or "Дополнительно!".
                                    sostavStroka = sostavStroka + "*" + Кабель_спецификация.DataGridView100(7, jh).Value + "*" + Кабель_спецификация.DataGridView100(8, jh).Value + "*" + Кабель_спецификация.DataGridView100(9, jh).Value + "*" + Кабель_спецификация.DataGridView100(10, jh).Value
                                Else
                                    ' Every row after the first is preceded by "^". Column 5 holds
                                    ' only the text before the first "^" of the note, so it
                                    ' carries no "^".
                                    sostavStroka = sostavStroka + "^" + Кабель_спецификация.DataGridView100(1, jh).Value
                                    If Кабель_спецификация.DataGridView100(2, jh).Value = True Then sostavStroka = sostavStroka + "*1" Else sostavStroka = sostavStroka + "*0"
                                    sostavStroka = sostavStroka + "*" + Кабель_спецификация.DataGridView100(3, jh).Value + "*" + Кабель_спецификация.DataGridView100(4, jh).Value + "*" + Кабель_спецификация.DataGridView100(5, jh).Value
                                    If Кабель_спецификация.DataGridView100(6, jh).Value = True Then sostavStroka = sostavStroka + "*1" Else sostavStroka = sostavStroka + "*0"
                                    sostavStroka = sostavStroka + "*" + Кабель_спецификация.DataGridView100(7, jh).Value + "*" + Кабель_спецификация.DataGridView100(8, jh).Value + "*" + Кабель_спецификация.DataGridView100(9, jh).Value + "*" + Кабель_спецификация.DataGridView100(10, jh).Value
                                End If
                            Next
                            Кабель_спецификация.DataGridView100.RowCount = 0

                            ' DataGridView100 is emptied just before this step, so sostavStroka is the only
                            ' copy of those rows. It goes into column 6 of a new DataGridView81
                            ' row named after the added item.
                            Try
                                ' The item list of the combo cell in column 2 is filled only when
                                ' DataGridView81 is empty. Later rows are built from row 0 with
                                ' AddCopy(0).
                                If Кабель_спецификация.DataGridView81.RowCount = 0 Then
                                    Dim TestComboBoxColumn As DataGridViewComboBoxCell = Nothing
                                    Dim column As DataGridViewComboBoxCell = Nothing
                                    Кабель_спецификация.DataGridView81.Rows.Add()
                                    Кабель_спецификация.DataGridView81.Item(0, Кабель_спецификация.DataGridView81.RowCount - 1).Value = CStr(Кабель_спецификация.DataGridView81.RowCount)
                                    Кабель_спецификация.DataGridView81.Item(3, Кабель_спецификация.DataGridView81.RowCount - 1).Value = "0" '0 не печатать итоги 1 - в кабель 2 - в земляние 3 другое

                                    ' If filling the list fails, the row is still added. Only the
                                    ' choices in its combo cell are missing.
                                    Try
                                        '  если это итоговый лист то список работ земляных иначе работ строительных
                                        column = Кабель_спецификация.DataGridView81.Item(2, Кабель_спецификация.DataGridView81.RowCount - 1)
                                        ' The list takes column 1 of every DataGridView8 row, in
                                        ' grid order.
                                        For i As Integer = 0 To Кабель_спецификация.DataGridView8.RowCount - 1
                                            ' With three DataGridView8 rows, the list holds their
                                            ' three column 1 values in order, followed by
                                            ' "!Установленный параметр" as the last choice.
                                            column.Items.Add(Кабель_спецификация.DataGridView8.Item(1, i + 0).Value)
                                        Next

                                        ' "!Установленный параметр" is added to the list because
                                        ' column 2 is set to that value below, and a combo cell
                                        ' rejects a value that is not among its items.
                                        column.Items.Add("!Установленный параметр")
                                    Catch ex As Exception
                                    End Try

                                Else
                                    Кабель_спецификация.DataGridView81.Rows.AddCopy(0)
                                    Кабель_спецификация.DataGridView81.Item(0, Кабель_спецификация.DataGridView81.RowCount - 1).Value = CStr(Кабель_спецификация.DataGridView81.RowCount)
                                    Кабель_спецификация.DataGridView81.Item(3, Кабель_спецификация.DataGridView81.RowCount - 1).Value = "0" '0 не печатать итоги 1 - в кабель 2 - в земляние
                                End If
                                Кабель_спецификация.DataGridView81.Visible = True
                                Кабель_спецификация.DataGridView81.Item(1, Кабель_спецификация.DataGridView81.RowCount - 1).Value = ComboBox3.Text
                                Кабель_спецификация.DataGridView81.Item(2, Кабель_спецификация.DataGridView81.RowCount - 1).Value = "!Установленный параметр"
                                Кабель_спецификация.DataGridView81.Item(6, Кабель_спецификация.DataGridView81.RowCount - 1).Value = sostavStroka

                                Кабель_спецификация.DataGridView81.CurrentCell = Nothing
                                Кабель_спецификация.DataGridView81.ClearSelection()
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    End If
                End If
                ' If the KOFSPEC 4 packing throws, its Catch swallows the error before
                ' DataGridView100 is emptied. That table then keeps its rows, no DataGridView81
                ' row is made, and the notice and Close still follow.
                Try

                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If
            'Добавляем строку
            If Varint = 6 Then
                'РНВ
                If ComboBox6.Text = "" Then
                    ' Varint 6 inserts rather than appends, and it looks the item up by name for
                    ' both cable and other items, so NomPoz is not read.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                ' pol is never changed in this block, so column 10 of the inserted row is always
                ' an empty string.
                Dim pol As String = "" 'ставим пропуск по объекту уточняется 
                ' The insert position starts at the last row index. It becomes the current row's
                ' index when there is one, then 1 is added, so the new row goes just below the
                ' current row or at the end.
                Dim stroka As Integer = Кабель_спецификация.DataGridView13.RowCount - 1
                ' In an empty grid the start index is -1. CurrentRow is Nothing, the read throws
                ' and is ignored, and the row goes in at index 0.
                Try
                    stroka = Кабель_спецификация.DataGridView13.CurrentRow.Index
                Catch ex As Exception
                End Try
                ' stroka is kept after insertion and used as the new row's index by every later
                ' step, including trimming the mass and selecting the row.
                stroka = stroka + 1
                'поиск последнего порцчного
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' A row is inserted only when a catalog entry matches. The first entry whose
                    ' column 1, a space and column 4 equal ComboBox3 exactly is used.
                    For vr2 As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                        ' Cable mass comes from column 38, divided by 1000 with three decimals.
                        ' 1250 becomes "1.250", or "1,250" in a comma culture, and is trimmed to
                        ' "1.25" below.
                        If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr2).Value Then

                            Кабель_спецификация.DataGridView13.Rows.Insert(stroka)
                            'если РНВ выбрали
                            'вставляем наименование работ
                            Кабель_спецификация.DataGridView13.Item(1, stroka).Value = Первоначальная_База.DataGridView7.Item(2, vr2).Value
                            'прочерк
                            Кабель_спецификация.DataGridView13.Item(2, stroka).Value = Первоначальная_База.DataGridView7.Item(1, vr2).Value
                            'вставляем Dim1 в качестве dim2
                            'вставляем dim1
                            Кабель_спецификация.DataGridView13.Item(3, stroka).Value = Первоначальная_База.DataGridView7.Item(4, vr2).Value
                            'вставляем ед изм метры
                            Кабель_спецификация.DataGridView13.Item(4, stroka).Value = "м"
                            'вставляем кол-во из заголовга
                            Кабель_спецификация.DataGridView13.Item(5, stroka).Value = TextBox5.Text
                            'вставляем массу
                            If Первоначальная_База.DataGridView7.Item(38, vr2).Value <> "" And Первоначальная_База.DataGridView7.Item(38, vr2).Value <> Nothing Then
                                Кабель_спецификация.DataGridView13.Item(6, stroka).Value = Format(CDbl(Первоначальная_База.DataGridView7.Item(38, vr2).Value) / 1000, "0.000")
                            End If
                            'вставляем наименование материала
                            Кабель_спецификация.DataGridView13.Item(9, stroka).Value = Первоначальная_База.DataGridView7.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr2).Value
                            Кабель_спецификация.DataGridView13.Item(9, stroka).Tag = Первоначальная_База.DataGridView7.Item(1, vr2).Value
                            Кабель_спецификация.DataGridView13.Item(10, stroka).Value = pol
                            Кабель_спецификация.DataGridView13.Item(11, stroka).Value = "Кабельно-проводниковая продукция"
                            Кабель_спецификация.DataGridView13.Item(12, stroka).Value = Первоначальная_База.DataGridView7.Item(5, vr2).Value
                            'Базов
                            Кабель_спецификация.DataGridView13.Item(12, stroka).Tag = 0

                            ' Leaving on the first match means one click inserts at most one row,
                            ' even when the catalog holds the name twice.
                            Exit For
                        End If
                    Next
                Else
                    ' For other items the title in column 1 is catalogue column 2, or column 1
                    ' when column 2 is empty. The material in column 9 is always column 1, a space
                    ' and column 9.
                    For vr2 As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                        ' For other items the unit is ComboBox6 with "м3" turned into "м³", while
                        ' "м2" is kept as typed. Mass comes from column 5, also divided by 1000.
                        If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr2).Value Then

                            Кабель_спецификация.DataGridView13.Rows.Insert(stroka)
                            'если РНВ выбрали
                            'вставляем наименование работ
                            If Первоначальная_База.DataGridView6.Item(2, vr2).Value = "" Or Первоначальная_База.DataGridView6.Item(2, vr2).Value Is Nothing Then
                                Кабель_спецификация.DataGridView13.Item(1, stroka).Value = Первоначальная_База.DataGridView6.Item(1, vr2).Value
                                'прочерк
                                If Первоначальная_База.DataGridView6.Item(11, vr2).Value <> "" And Первоначальная_База.DataGridView6.Item(11, vr2).Value <> Nothing Then Кабель_спецификация.DataGridView13.Item(2, stroka).Value = Первоначальная_База.DataGridView6.Item(11, vr2).Value
                            Else
                                Кабель_спецификация.DataGridView13.Item(1, stroka).Value = Первоначальная_База.DataGridView6.Item(2, vr2).Value
                                ' With a title in column 2, the description is column 1. Column 11
                                ' follows on a new line when both are present.
                                If Первоначальная_База.DataGridView6.Item(1, vr2).Value <> "" And Первоначальная_База.DataGridView6.Item(1, vr2).Value <> Nothing Then
                                    Кабель_спецификация.DataGridView13.Item(2, stroka).Value = Первоначальная_База.DataGridView6.Item(1, vr2).Value
                                    ' vbNewLine puts column 11 on its own line inside the same
                                    ' cell.
                                    If Первоначальная_База.DataGridView6.Item(11, vr2).Value <> "" And Первоначальная_База.DataGridView6.Item(11, vr2).Value <> Nothing Then Кабель_спецификация.DataGridView13.Item(2, stroka).Value = Кабель_спецификация.DataGridView13.Item(2, stroka).Value + vbNewLine + Первоначальная_База.DataGridView6.Item(11, vr2).Value
                                Else
                                    ' With no column 1 text, the description is column 11 alone,
                                    ' and only when that is present.
                                    If Первоначальная_База.DataGridView6.Item(11, vr2).Value <> "" And Первоначальная_База.DataGridView6.Item(11, vr2).Value <> Nothing Then Кабель_спецификация.DataGridView13.Item(2, stroka).Value = Первоначальная_База.DataGridView6.Item(11, vr2).Value
                                End If
                            End If
                            'вставляем Dim1 в качестве dim2
                            'вставляем dim1
                            Кабель_спецификация.DataGridView13.Item(3, stroka).Value = Первоначальная_База.DataGridView6.Item(9, vr2).Value
                            'вставляем ед изм метры
                            Кабель_спецификация.DataGridView13.Item(4, stroka).Value = ComboBox6.Text.Replace("м3", "м³")

                            'вставляем кол-во из заголовга
                            Кабель_спецификация.DataGridView13.Item(5, stroka).Value = TextBox5.Text
                            'вставляем массу
                            If Первоначальная_База.DataGridView6.Item(5, vr2).Value <> "" And Первоначальная_База.DataGridView6.Item(5, vr2).Value <> Nothing Then Кабель_спецификация.DataGridView13.Item(6, stroka).Value = Format(CDbl(Первоначальная_База.DataGridView6.Item(5, vr2).Value) / 1000, "0.000")
                            'вставляем наименование материала
                            Кабель_спецификация.DataGridView13.Item(9, stroka).Value = Первоначальная_База.DataGridView6.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr2).Value
                            Кабель_спецификация.DataGridView13.Item(9, stroka).Tag = Первоначальная_База.DataGridView6.Item(1, vr2).Value
                            Кабель_спецификация.DataGridView13.Item(10, stroka).Value = pol
                            'Вставляем название раздела
                            Кабель_спецификация.DataGridView13.Item(11, stroka).Value = Первоначальная_База.DataGridView6.Item(3, vr2).Value
                            Кабель_спецификация.DataGridView13.Item(12, stroka).Value = Первоначальная_База.DataGridView6.Item(16, vr2).Value

                            'Базов 0- не базовая 1- базовая
                            Кабель_спецификация.DataGridView13.Item(12, stroka).Tag = 0

                            ' A mass that CDbl cannot read throws to the outer handler before this
                            ' line. The inserted row is then left partly filled and the dialog
                            ' stays open.
                            Exit For
                        End If
                    Next
                End If
                ' When no row was inserted and stroka lies past the last row, the read below
                ' throws and is ignored here. The selection step after this Try then throws into
                ' the outer handler, which shows its message and leaves the dialog open.
                Try
                    ' This reads back the mass written by the lookup. An item with no mass leaves
                    ' the cell empty, and this step changes nothing.
                    Dim massa As String = Кабель_спецификация.DataGridView13.Item(6, stroka).Value
                    ' For strings VB treats Nothing as "", so both tests mean the same thing:
                    ' trimming runs only on a non-empty mass.
                    If massa <> Nothing Or massa <> "" Then
                        ' Format writes the current culture's decimal separator, so both comma and
                        ' period are checked. A mass with no separator, such as "100", is left
                        ' alone and keeps its zeros.
                        If massa.Contains(",") Or massa.Contains(".") Then
                            ' Trailing zeros of the formatted mass are cut from the end, then the
                            ' separator if it becomes the last character. "1.250" gives "1.25",
                            ' "2.000" gives "2" and "0.000" gives "0".
                            For k As Integer = massa.Length - 1 To 0 Step -1
                                If massa.Chars(k) = "0" Then
                                    massa = massa.Substring(0, massa.Length - 1)
                                    ' After one character is cut, k is set to the new length, so
                                    ' Next lowers it to the new last index and the scan starts
                                    ' again from the end.
                                    k = massa.Length
                                Else
                                    ' Only a separator is removed here, and any other digit ends
                                    ' the scan. "10.500" stops at "10.5" and the integer digits
                                    ' are never touched.
                                    If massa.Chars(k) = "," Or massa.Chars(k) = "." Then
                                        massa = massa.Substring(0, massa.Length - 1)
                                    End If
                                    Exit For
                                End If
                            Next
                            Кабель_спецификация.DataGridView13.Item(6, stroka).Value = massa
                        End If
                    End If
                Catch ex As Exception
                End Try
                '2) выделяем строку с последним номером выходим
                Кабель_спецификация.DataGridView13.ClearSelection()
                Кабель_спецификация.DataGridView13.CurrentCell = Кабель_спецификация.DataGridView13(0, stroka)
                Кабель_спецификация.DataGridView13.CurrentCell = Nothing

                Кабель_спецификация.DataGridView13.Rows(stroka).Selected = True
                ' The notice names ComboBox3 whenever the selection steps above did not throw,
                ' including when no catalogue row matched and nothing was inserted.
                Try
                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If
            'Добавляем строку заголовок
            If Varint = 61 Then
                'РНВ
                If ComboBox6.Text = "" Then
                    ' Varint 61 inserts into DataGridView130 rather than DataGridView13. It has no
                    ' mass, no Tag values and no trimming step.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                ' pol fills column 10 of the inserted row with an empty string.
                Dim pol As String = "" 'ставим пропуск по объекту уточняется 
                ' The insert position is chosen as for Varint 6: below the current row, or at 0
                ' for an empty DataGridView130.
                Dim stroka As Integer = Кабель_спецификация.DataGridView130.RowCount - 1
                Try
                    stroka = Кабель_спецификация.DataGridView130.CurrentRow.Index
                Catch ex As Exception
                End Try
                stroka = stroka + 1
                'поиск последнего порцчного
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' ComboBox6 is checked above but not written for cable, so its value only has
                    ' to pass the empty test.
                    For vr2 As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 Step +1
                        ' For cable, the name with a space and the column 4 text goes into columns
                        ' 2, 7 and 9, and the unit is always "м".
                        If ComboBox3.Text = Первоначальная_База.DataGridView7.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr2).Value Then
                            Кабель_спецификация.DataGridView130.Rows.Insert(stroka)

                            'вставляем наименование работ
                            Try
                                ' The title in column 1 is the note up to its first "^". A missing
                                ' note throws inside this Try and leaves the title empty.
                                Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, vr2).Value.ToString().Split(New Char() {"^"c})
                                Кабель_спецификация.DataGridView130.Item(1, stroka).Value = forestArm(0)
                            Catch ex As Exception

                            End Try
                            'прочерк
                            Кабель_спецификация.DataGridView130.Item(2, stroka).Value = Первоначальная_База.DataGridView7.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr2).Value
                            Кабель_спецификация.DataGridView130.Item(7, stroka).Value = Первоначальная_База.DataGridView7.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr2).Value
                            'вставляем кабель
                            Кабель_спецификация.DataGridView130.Item(9, stroka).Value = Первоначальная_База.DataGridView7.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView7.Item(4, vr2).Value
                            'вставляем ед изм метры
                            Кабель_спецификация.DataGridView130.Item(4, stroka).Value = "м"
                            'вставляем кол-во из заголовга
                            Кабель_спецификация.DataGridView130.Item(5, stroka).Value = TextBox5.Text
                            Кабель_спецификация.DataGridView130.Item(10, stroka).Value = pol
                            Кабель_спецификация.DataGridView130.Item(11, stroka).Value = "Кабель"
                            Кабель_спецификация.DataGridView130.Item(12, stroka).Value = Первоначальная_База.DataGridView7.Item(5, vr2).Value
                            ' Only the first match is inserted.
                            Exit For
                        End If
                    Next
                Else
                    ' Column 3 of the inserted row is never written in this block, unlike Varint
                    ' 6, which puts catalogue column 4 or 9 there.
                    For vr2 As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                        ' Other items take the unit from ComboBox6 with "м3" shown as "м³", and
                        ' the section name from catalog column 3.
                        If ComboBox3.Text = Первоначальная_База.DataGridView6.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr2).Value Then

                            Кабель_спецификация.DataGridView130.Rows.Insert(stroka)
                            ' Only the title is protected here. An error in the description or in
                            ' later cells goes to the outer handler and leaves the inserted row
                            ' partly filled.
                            Try
                                ' An empty note leaves the title in column 1 unset.
                                If Первоначальная_База.DataGridView6.Item(12, vr2).Value <> "" Then
                                    ' For example, a note "A^B" gives the title "A", and the full
                                    ' note is not stored anywhere in this row.
                                    Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, vr2).Value.ToString().Split(New Char() {"^"c})
                                    Кабель_спецификация.DataGridView130.Item(1, stroka).Value = forestArm(0)
                                End If

                            Catch ex As Exception

                            End Try

                            'если РНВ выбрали
                            'вставляем наименование работ
                            If Первоначальная_База.DataGridView6.Item(2, vr2).Value = "" Or Первоначальная_База.DataGridView6.Item(2, vr2).Value Is Nothing Then
                                'прочерк
                                If Первоначальная_База.DataGridView6.Item(11, vr2).Value <> "" And Первоначальная_База.DataGridView6.Item(11, vr2).Value <> Nothing Then Кабель_спецификация.DataGridView130.Item(2, stroka).Value = Первоначальная_База.DataGridView6.Item(11, vr2).Value
                            Else
                                ' With a title in column 2, column 1 is the description, and
                                ' column 11 is added on a new line when present.
                                If Первоначальная_База.DataGridView6.Item(1, vr2).Value <> "" And Первоначальная_База.DataGridView6.Item(1, vr2).Value <> Nothing Then
                                    Кабель_спецификация.DataGridView130.Item(2, stroka).Value = Первоначальная_База.DataGridView6.Item(1, vr2).Value
                                    ' With catalogue column 1 "A" and column 11 "B", column 2
                                    ' reads "A", then a line break, then "B".
                                    If Первоначальная_База.DataGridView6.Item(11, vr2).Value <> "" And Первоначальная_База.DataGridView6.Item(11, vr2).Value <> Nothing Then Кабель_спецификация.DataGridView130.Item(2, stroka).Value = Кабель_спецификация.DataGridView130.Item(2, stroka).Value + vbNewLine + Первоначальная_База.DataGridView6.Item(11, vr2).Value
                                Else
                                    If Первоначальная_База.DataGridView6.Item(11, vr2).Value <> "" And Первоначальная_База.DataGridView6.Item(11, vr2).Value <> Nothing Then Кабель_спецификация.DataGridView130.Item(2, stroka).Value = Первоначальная_База.DataGridView6.Item(11, vr2).Value
                                End If
                            End If
                            'вставляем ед изм метры
                            Кабель_спецификация.DataGridView130.Item(4, stroka).Value = ComboBox6.Text.Replace("м3", "м³")
                            'вставляем кол-во из заголовга
                            Кабель_спецификация.DataGridView130.Item(5, stroka).Value = TextBox5.Text
                            'вставляем наименование материала
                            Кабель_спецификация.DataGridView130.Item(9, stroka).Value = Первоначальная_База.DataGridView6.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr2).Value
                            Кабель_спецификация.DataGridView130.Item(7, stroka).Value = Первоначальная_База.DataGridView6.Item(1, vr2).Value + " " + Первоначальная_База.DataGridView6.Item(9, vr2).Value

                            Кабель_спецификация.DataGridView130.Item(10, stroka).Value = pol
                            'Вставляем название раздела
                            Кабель_спецификация.DataGridView130.Item(11, stroka).Value = Первоначальная_База.DataGridView6.Item(3, vr2).Value
                            Кабель_спецификация.DataGridView130.Item(12, stroka).Value = Первоначальная_База.DataGridView6.Item(16, vr2).Value
                            Exit For
                        End If
                    Next

                End If
                Кабель_спецификация.DataGridView130.ClearSelection()
                Кабель_спецификация.DataGridView130.CurrentCell = Кабель_спецификация.DataGridView130(0, stroka)
                Кабель_спецификация.DataGridView130.CurrentCell = Nothing
                Кабель_спецификация.DataGridView130.Rows(stroka).Selected = True
                ' The row at stroka is selected before the notice appears, and the current cell is
                ' cleared first, so no cell of that row is in edit.
                Try
                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If
            ' In Кабель_спецификация.DataGridView6, area is allowed and the quantity goes in
            ' column 4 with the unit in column 5.
            If Varint = 8 Then
                'Строительные работы
                If ComboBox6.Text = "" Then
                    ' Varint 8 appends to Кабель_спецификация.DataGridView6, which is a different
                    ' grid from the catalogue Первоначальная_База.DataGridView6 read below.
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                Кабель_спецификация.DataGridView6.Rows.Add()
                'Добавляем порядчный
                Кабель_спецификация.DataGridView6.Item(0, Кабель_спецификация.DataGridView6.RowCount - 1).Value = CStr(Кабель_спецификация.DataGridView6.RowCount)
                'Добавляем Наименование
                Кабель_спецификация.DataGridView6.Item(1, Кабель_спецификация.DataGridView6.RowCount - 1).Value = ComboBox3.Text
                Кабель_спецификация.DataGridView6.Item(1, Кабель_спецификация.DataGridView6.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Кабель_спецификация.DataGridView6.Item(2, Кабель_спецификация.DataGridView6.RowCount - 1).Value = True ' Next
                Кабель_спецификация.DataGridView6.Item(4, Кабель_спецификация.DataGridView6.RowCount - 1).Value = TextBox5.Text
                ' Area is shown as "м²" in this table.
                If ComboBox6.Text = "м2" Then Кабель_спецификация.DataGridView6.Item(5, Кабель_спецификация.DataGridView6.RowCount - 1).Value = "м²"
                If ComboBox6.Text = "м3" Then Кабель_спецификация.DataGridView6.Item(5, Кабель_спецификация.DataGridView6.RowCount - 1).Value = "м³"
                ' For example, "м3" becomes "м³" in column 5, and "шт." is copied unchanged.
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Кабель_спецификация.DataGridView6.Item(5, Кабель_спецификация.DataGridView6.RowCount - 1).Value = ComboBox6.Text
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' Notes are read straight from NomPoz, so NomPoz must point at the chosen item
                    ' in DataGridView7 for cable.
                    Try
                        Кабель_спецификация.DataGridView6.Item(1, Кабель_спецификация.DataGridView6.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, NomPoz).Value
                        ' A missing note throws after the tooltip is set. The catch leaves columns
                        ' 7, 12 and 14 empty, but column 13 still gets "Кабель".
                        Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, NomPoz).Value.ToString().Split(New Char() {"^"c})
                        If forestArm.Length > 0 Then
                            Кабель_спецификация.DataGridView6.Item(7, Кабель_спецификация.DataGridView6.RowCount - 1).Value = forestArm(0)
                        Else
                            Кабель_спецификация.DataGridView6.Item(7, Кабель_спецификация.DataGridView6.RowCount - 1).Value = ""
                        End If
                        Кабель_спецификация.DataGridView6.Item(12, Кабель_спецификация.DataGridView6.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, NomPoz).Value.ToString()
                        Кабель_спецификация.DataGridView6.Item(14, Кабель_спецификация.DataGridView6.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, NomPoz).Value.ToString()

                    Catch ex As Exception
                    End Try
                    Кабель_спецификация.DataGridView6.Item(13, Кабель_спецификация.DataGridView6.RowCount - 1).Value = "Кабель"
                Else
                    ' For other items NomPoz must point into DataGridView6. The column 13 read
                    ' after End Try is not covered by this Try.
                    Try
                        Кабель_спецификация.DataGridView6.Item(1, Кабель_спецификация.DataGridView6.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, NomPoz).Value
                        ' If NomPoz is out of range for DataGridView6, the tooltip read throws and
                        ' is caught. The same kind of read for column 13 then throws again into
                        ' the outer handler, so the row stays partly filled and the dialog stays
                        ' open.
                        Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, NomPoz).Value.ToString().Split(New Char() {"^"c})
                        If forestArm.Length > 0 Then
                            Кабель_спецификация.DataGridView6.Item(7, Кабель_спецификация.DataGridView6.RowCount - 1).Value = forestArm(0)
                        Else
                            Кабель_спецификация.DataGridView6.Item(7, Кабель_спецификация.DataGridView6.RowCount - 1).Value = ""
                        End If
                        Кабель_спецификация.DataGridView6.Item(12, Кабель_спецификация.DataGridView6.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, NomPoz).Value.ToString()
                        Кабель_спецификация.DataGridView6.Item(14, Кабель_спецификация.DataGridView6.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, NomPoz).Value.ToString()
                    Catch ex As Exception
                    End Try
                    Кабель_спецификация.DataGridView6.Item(13, Кабель_спецификация.DataGridView6.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(4, NomPoz).Value
                End If
                'Базов
                Кабель_спецификация.DataGridView6.Item(8, Кабель_спецификация.DataGridView6.RowCount - 1).Value = True

                'Добавляем next
                Кабель_спецификация.DataGridView6.Item(9, Кабель_спецификация.DataGridView6.RowCount - 1).Value = ""
                Кабель_спецификация.DataGridView6.Item(7, Кабель_спецификация.DataGridView6.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Кабель_спецификация.DataGridView6.CurrentCell = Nothing
                Кабель_спецификация.DataGridView6.ClearSelection()
                Кабель_спецификация.DataGridView6.Rows(Кабель_спецификация.DataGridView6.RowCount - 1).Selected = True

                ' By this point columns 8 and 9 hold True and an empty string for every item, and
                ' the last row is the only one selected.
                Try
                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                Close()
            End If
            'Добавляем строку
            If Varint = 80 Then
                '30 правая таблица Закупка в 200у
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка")
                    ' Exit Sub here leaves Form200 untouched and keeps the dialog open.
                    Exit Sub
                End If
                ' Form200.DataGridView30 uses the same layout as Varint 8: quantity in column 4,
                ' unit in 5, notes in 7, full note in 12, type in 13.
                Form200.DataGridView30.Rows.Add()
                'Добавляем порядчный
                Form200.DataGridView30.Item(0, Form200.DataGridView30.RowCount - 1).Value = CStr(Form200.DataGridView30.RowCount)
                'Добавляем Наименование
                Form200.DataGridView30.Item(1, Form200.DataGridView30.RowCount - 1).Value = ComboBox3.Text
                ' Only column 1 is left-aligned at this point. Column 7 gets its alignment after
                ' the notes have been written.
                Form200.DataGridView30.Item(1, Form200.DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Column 2 is set to True for every item, with no "Работа" test as in Varint 9.
                Form200.DataGridView30.Item(2, Form200.DataGridView30.RowCount - 1).Value = True ' Next
                ' Column 3 is never written in this grid, and the quantity always goes to column
                ' 4, area included.
                Form200.DataGridView30.Item(4, Form200.DataGridView30.RowCount - 1).Value = TextBox5.Text
                ' Area is allowed here and shown as "м²".
                If ComboBox6.Text = "м2" Then Form200.DataGridView30.Item(5, Form200.DataGridView30.RowCount - 1).Value = "м²"
                If ComboBox6.Text = "м3" Then Form200.DataGridView30.Item(5, Form200.DataGridView30.RowCount - 1).Value = "м³"
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then Form200.DataGridView30.Item(5, Form200.DataGridView30.RowCount - 1).Value = ComboBox6.Text
                'Автодобавление длины кабеля
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' The catalog is read at NomPoz without a name search.
                    Try
                        ' NomPoz indexes DataGridView7 here and DataGridView6 in the Else branch,
                        ' so the same number means a different catalogue row depending on
                        ' ComboBox1.
                        Form200.DataGridView30.Item(1, Form200.DataGridView30.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, NomPoz).Value
                        ' Column 7 gets the note up to the first "^", and column 12 the whole
                        ' note.
                        Dim forestArm As String() = Первоначальная_База.DataGridView7.Item(3, NomPoz).Value.ToString().Split(New Char() {"^"c})
                        If forestArm.Length > 0 Then
                            Form200.DataGridView30.Item(7, Form200.DataGridView30.RowCount - 1).Value = forestArm(0)
                        Else
                            Form200.DataGridView30.Item(7, Form200.DataGridView30.RowCount - 1).Value = ""
                        End If
                        Form200.DataGridView30.Item(12, Form200.DataGridView30.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, NomPoz).Value.ToString()
                        ' A Nothing value in catalogue column 5 throws at ToString after columns 7
                        ' and 12 are set, so only column 14 stays empty.
                        Form200.DataGridView30.Item(14, Form200.DataGridView30.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, NomPoz).Value.ToString()

                    Catch ex As Exception
                    End Try
                    ' Column 13 is written outside the Try, so it reads "Кабель" even when every
                    ' catalogue read failed.
                    Form200.DataGridView30.Item(13, Form200.DataGridView30.RowCount - 1).Value = "Кабель"
                Else
                    ' For other items column 14 takes catalog column 16, and column 13 takes
                    ' catalog column 4.
                    Try
                        Form200.DataGridView30.Item(1, Form200.DataGridView30.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, NomPoz).Value
                        Dim forestArm As String() = Первоначальная_База.DataGridView6.Item(12, NomPoz).Value.ToString().Split(New Char() {"^"c})
                        If forestArm.Length > 0 Then
                            Form200.DataGridView30.Item(7, Form200.DataGridView30.RowCount - 1).Value = forestArm(0)
                        Else
                            Form200.DataGridView30.Item(7, Form200.DataGridView30.RowCount - 1).Value = ""
                        End If
                        ' Columns 7 and 12 carry the head and the whole text of the same catalogue
                        ' note.
                        Form200.DataGridView30.Item(12, Form200.DataGridView30.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, NomPoz).Value.ToString()
                        Form200.DataGridView30.Item(14, Form200.DataGridView30.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, NomPoz).Value.ToString()
                    Catch ex As Exception
                    End Try
                    ' This read is outside the Try. An out-of-range NomPoz throws here into the
                    ' outer handler after the row was added, so the row keeps only its number,
                    ' name, column 2 flag, quantity and unit.
                    Form200.DataGridView30.Item(13, Form200.DataGridView30.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(4, NomPoz).Value
                End If
                'базовый
                Form200.DataGridView30.Item(8, Form200.DataGridView30.RowCount - 1).Value = True
                'Добавляем next
                Form200.DataGridView30.Item(9, Form200.DataGridView30.RowCount - 1).Value = ""
                ' Column 7 is aligned only after it has been filled, and this happens on the cable
                ' and non-cable paths alike.
                Form200.DataGridView30.Item(7, Form200.DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Setting CurrentCell to Nothing ends any cell edit on the grid before the
                ' selection is cleared.
                Form200.DataGridView30.CurrentCell = Nothing
                Form200.DataGridView30.ClearSelection()
                ' Clearing the current cell first and then selecting the new row leaves that row
                ' highlighted without a cell in edit.
                Form200.DataGridView30.Rows(Form200.DataGridView30.RowCount - 1).Selected = True

                Try

                    Dim toast = New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                    .Height = rng.Next(100, 100)
                }

                    toast.Show()
                Catch ex As Exception
                End Try
                ' This is the last block. After Close the method leaves the Try and returns.
                Close()
            End If
        Catch ex As Exception
            ' The message shows only ex.Message, with nothing to tell which Varint block failed.
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try


    End Sub


End Class

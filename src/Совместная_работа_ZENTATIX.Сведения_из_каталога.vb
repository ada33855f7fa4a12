' Looks up one position by a combined text key and shows its details on the Инфо form. The
' catalogue table Каталог is searched first. If no row matches, the _Стойка_ж_б table is searched,
' with a shorter property list. If neither matches, a short toast message appears. Many values are
' kept in single text columns whose parts are joined by "^" or "*", so most of the work is
' splitting those columns into grid rows. The flag bb carries the outcome from one stage to the
' next, so the stages must run in this order.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.IO.File
Imports System.Net.Mail

Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ima must equal a row's column 1, a single space, then the manufacturer column, exactly as
    ''' concatenated below. Before the search starts, the form is put into a view-only state: edit
    ''' buttons, toolstrip buttons and context menus are hidden, key grid columns are read-only, and
    ''' FOTO is cleared. This state stays in place even when the fallback table or no row matches.
    ''' </summary>
    Sub INFOKATALOG(ima As String)
        ' Set to 1 only after a row from either table has been shown. While it stays 0, the later
        ' stages run. An exception that escapes the catalogue loop into the outer Catch also
        ' leaves it at 0, so a failed search falls through to the fallback table.
        Dim bb As Integer = 0
        Try
            Инфо.PictureBox1.Visible = True
            Инфо.ComboBox1.Enabled = False
            Инфо.SplitContainer10.Panel2Collapsed = False

            Инфо.Button1.Visible = False
            Инфо.Button2.Visible = False
            Инфо.Button3.Visible = False
            Инфо.Button4.Visible = False


            Инфо.ToolStripButton2.Visible = False
            Инфо.ToolStripButton1.Visible = False
            Инфо.PictureBox1.ContextMenuStrip = Nothing
            Инфо.DataGridView2.ContextMenuStrip = Nothing
            Инфо.DataGridView2.Columns(0).ReadOnly = True
            Инфо.DataGridView2.Columns(1).ReadOnly = True
            Инфо.DataGridView3.Columns(1).ReadOnly = True
            Инфо.DataGridView1.Columns(0).ReadOnly = True
            Инфо.DataGridView1.Columns(1).ReadOnly = True
            Инфо.DataGridView1.Columns(2).Visible = False

            Инфо.DataGridView3.Columns(3).Visible = False

            Инфо.FOTO = 0
            ' Linear scan over the catalogue. Only the first matching row is used, because of the
            ' Exit For once it has been displayed.
            For ii As Integer = 0 To Database1DataSet1.Каталог.Rows.Count - 1 Step 1


                ' Example: a row with column 1 "A" and manufacturer column "B" matches only when
                ' ima is "A B". The comparison is exact, so case and spacing must agree.
                If Database1DataSet1.Каталог.Rows(ii)(1) + " " + Database1DataSet1.Каталог.Rows(ii)(DISTANCE) = ima Then
                    Инфо.Text = Database1DataSet1.Каталог.Rows(ii)(2) + " " + Database1DataSet1.Каталог.Rows(ii)(1)
                    ' Converting a DBNull in column 6 to text throws an exception. It is swallowed
                    ' here so the rest of the form still fills, and the combo box keeps its
                    ' previous text.
                    Try
                        Инфо.ComboBox1.Text = Database1DataSet1.Каталог.Rows(ii)(6)
                    Catch ex As Exception

                    End Try
                    Try
                        ' The path is a plain concatenation of Инфо.put and column 11. The
                        ' FOTO flag becomes 1 only when a file was actually loaded; a missing or
                        ' unreadable file shows the placeholder image. Image.FromFile keeps the
                        ' file open until the image is disposed.
                        If IO.File.Exists(Инфо.put + Database1DataSet1.Каталог.Rows(ii)(11)) Then
                            ' FOTO is set only on this path, so it stays 0 whenever the
                            ' placeholder is shown.
                            ReplacePicture(Инфо.PictureBox1, System.Drawing.Image.FromFile(Инфо.put + Database1DataSet1.Каталог.Rows(ii)(11))) : Инфо.FOTO = 1
                        Else
                            ReplacePicture(Инфо.PictureBox1, My.Resources.photo)
                        End If
                    Catch ex As Exception
                        ' Any failure while reading or decoding the image file falls back to the
                        ' same placeholder as a missing file.
                        ReplacePicture(Инфо.PictureBox1, My.Resources.photo)
                    End Try
                    ' DataGridView2 is rebuilt as 14 fresh rows. Column 0 holds the label, column
                    ' 1 the value and column 2 an index number. Every row in this block shares one
                    ' Catch, so an error part way through leaves the later rows blank. The form is
                    ' still shown afterwards, because the show logic sits outside this Try.
                    Try
                        Инфо.DataGridView2.Rows.Clear()
                        Инфо.DataGridView2.RowCount = 14
                        Инфо.DataGridView2.Rows(0).Cells(0).Value = "Позиция, тип, марка..."
                        Инфо.DataGridView2.Rows(0).Cells(1).Value = Database1DataSet1.Каталог.Rows(ii)(1)
                        Инфо.DataGridView2.Rows(1).Cells(0).Value = "Наименование"
                        Инфо.DataGridView2.Rows(1).Cells(1).Value = Database1DataSet1.Каталог.Rows(ii)(2)
                        Инфо.DataGridView2.Rows(2).Cells(0).Value = "Завод-изготовитель"
                        Инфо.DataGridView2.Rows(2).Cells(1).Value = Database1DataSet1.Каталог.Rows(ii)(DISTANCE)
                        Инфо.DataGridView2.Rows(3).Cells(0).Value = "Назначение"
                        Инфо.DataGridView2.Rows(3).Cells(1).Value = Database1DataSet1.Каталог.Rows(ii)(3)
                        Инфо.DataGridView2.Rows(4).Cells(0).Value = "Масса, г"
                        Инфо.DataGridView2.Rows(4).Cells(1).Value = Database1DataSet1.Каталог.Rows(ii)(4)
                        Инфо.DataGridView2.Rows(5).Cells(0).Value = "Нагрузка (MPH), кН"
                        Инфо.DataGridView2.Rows(5).Cells(1).Value = Database1DataSet1.Каталог.Rows(ii)(5)
                        Инфо.DataGridView2.Rows(6).Cells(0).Value = "Напряжение, кВ"
                        Инфо.DataGridView2.Rows(6).Cells(1).Value = Database1DataSet1.Каталог.Rows(ii)(15)
                        Инфо.DataGridView2.Rows(7).Cells(0).Value = "ГОСТ"
                        Инфо.DataGridView2.Rows(7).Cells(1).Value = Database1DataSet1.Каталог.Rows(ii)(12)
                        Инфо.DataGridView2.Rows(8).Cells(0).Value = "Единица измерения"
                        Инфо.DataGridView2.Rows(8).Cells(1).Value = Database1DataSet1.Каталог.Rows(ii)(13)
                        Инфо.DataGridView2.Rows(9).Cells(0).Value = "Наименование СТО"
                        Инфо.DataGridView2.Rows(DISTANCE).Cells(0).Value = "Расшифровка наименования СТО"


                        ' Column 18 holds the standard-name text and its expansion, joined by "^".
                        ' For example, "X^Y" puts X in row 9 and Y in row DISTANCE, while plain
                        ' "X" leaves the expansion empty. Parts after the second are ignored. A
                        ' null column leaves both rows empty, since the rows were just recreated.
                        If Database1DataSet1.Каталог.Rows(ii)(18) IsNot DBNull.Value Then
                            If Database1DataSet1.Каталог.Rows(ii)(18) = "" Then
                                Инфо.DataGridView2.Rows(9).Cells(1).Value = ""
                                Инфо.DataGridView2.Rows(DISTANCE).Cells(1).Value = ""
                            Else
                                Dim ms() As String = Database1DataSet1.Каталог.Rows(ii)(18).ToString.Split("^")
                                Инфо.DataGridView2.Rows(9).Cells(1).Value = ms(0)
                                Инфо.DataGridView2.Rows(DISTANCE).Cells(1).Value = If(ms.Length > 1, ms(1), "")
                            End If


                        End If

                        Инфо.DataGridView2.Rows(11).Cells(0).Value = "Позиция заменена на..."
                        ' The replacement position in row 11 is only written when column 19 is not
                        ' null. Otherwise the row keeps the blank value of a fresh row.
                        If Database1DataSet1.Каталог.Rows(ii)(19) IsNot DBNull.Value Then
                            Инфо.DataGridView2.Rows(11).Cells(1).Value = Database1DataSet1.Каталог.Rows(ii)(19)
                        End If

                        ' The previous position's composition goes, so an empty or null one shows (and saves) none.
                        Инфо.DataGridView3.RowCount = 0
                        ' Column 20 lists composition items separated by "^". Each item is either
                        ' "name", which gets quantity "1" and unit "шт.", or "name*qty*unit". For
                        ' example, "A^B*2*м" gives the rows (A, 1, шт.) and (B, 2, м). Items with
                        ' two parts, or more than three, are skipped. The group box and tab 1 are
                        ' switched to only when the column is non-empty.
                        If Database1DataSet1.Каталог.Rows(ii)(20) IsNot DBNull.Value Then
                            If Database1DataSet1.Каталог.Rows(ii)(20) <> "" Then
                                Инфо.GroupBox1.Visible = True
                                Dim ms() As String = Database1DataSet1.Каталог.Rows(ii)(20).ToString.Split("^")
                                For iyu As Integer = 0 To ms.Length - 1 Step 1
                                    ' Each item is split again on "*". Only the one-part and
                                    ' three-part shapes checked below produce a row.
                                    Dim ms2() As String = ms(iyu).Split("*")
                                    If ms2.Length = 1 Then
                                        Инфо.DataGridView3.Rows.Add()
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(0).Value = ms2(0)
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(1).Value = "1"
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(2).Value = "шт."
                                    End If
                                    If ms2.Length = 3 Then
                                        Инфо.DataGridView3.Rows.Add()
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(0).Value = ms2(0)
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(1).Value = ms2(1)
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(2).Value = ms2(2)
                                    End If


                                Next
                                Инфо.TabControl1.SelectedIndex = 1

                            End If

                        End If
                        Инфо.DataGridView2.Rows(12).Cells(0).Value = "Код продукции"
                        Инфо.DataGridView2.Rows(13).Cells(0).Value = "Артикул"
                        Инфо.DataGridView2.Rows(12).Cells(1).Value = ""
                        Инфо.DataGridView2.Rows(13).Cells(1).Value = ""

                        ' Column 2 receives fixed index strings on selected rows only; rows
                        ' without one stay blank. The loop styles the whole column with white text
                        ' on a background chosen by Первоначальная.STILLEPRPO: 0 gives green, 1
                        ' gives grey (64, 64, 64) and 2 gives maroon. Any other value keeps the
                        ' grid's default background.
                        Try
                            Инфо.DataGridView2.Rows(0).Cells(2).Value = "3 (2)"
                            Инфо.DataGridView2.Rows(1).Cells(2).Value = "2"
                            Инфо.DataGridView2.Rows(2).Cells(2).Value = "5"
                            Инфо.DataGridView2.Rows(4).Cells(2).Value = "8"
                            Инфо.DataGridView2.Rows(8).Cells(2).Value = "6"
                            Инфо.DataGridView2.Rows(7).Cells(2).Value = "9"
                            Инфо.DataGridView2.Rows(12).Cells(2).Value = "4"
                            ' Both normal and selection colours are set, so a selected index cell
                            ' looks the same as an unselected one.
                            For i As Integer = 0 To Инфо.DataGridView2.RowCount - 1
                                Инфо.DataGridView2.Item(2, i).Style.ForeColor = Color.White
                                Инфо.DataGridView2.Item(2, i).Style.SelectionForeColor = Color.White
                                If Первоначальная.STILLEPRPO = 0 Then
                                    Инфо.DataGridView2.Item(2, i).Style.BackColor = Color.Green
                                    Инфо.DataGridView2.Item(2, i).Style.SelectionBackColor = Color.Green
                                End If
                                If Первоначальная.STILLEPRPO = 1 Then
                                    Инфо.DataGridView2.Item(2, i).Style.BackColor = Color.FromArgb(64, 64, 64)
                                    Инфо.DataGridView2.Item(2, i).Style.SelectionBackColor = Color.FromArgb(64, 64, 64)
                                End If
                                If Первоначальная.STILLEPRPO = 2 Then
                                    Инфо.DataGridView2.Item(2, i).Style.BackColor = Color.Maroon
                                    Инфо.DataGridView2.Item(2, i).Style.SelectionBackColor = Color.Maroon
                                End If
                            Next
                        Catch ex As Exception

                        End Try


                        ' Column 21 is "code^article". Two parts fill rows 12 and 13, and one part
                        ' fills only row 12. Any other count leaves both rows at the blanks set
                        ' above.
                        If Database1DataSet1.Каталог.Rows(ii)(21) IsNot DBNull.Value Then
                            If Database1DataSet1.Каталог.Rows(ii)(21) <> "" Then
                                Dim ms() As String = Database1DataSet1.Каталог.Rows(ii)(21).ToString.Split("^")

                                If ms.Length = 2 Then
                                    Инфо.DataGridView2.Rows(12).Cells(1).Value = ms(0)
                                    Инфо.DataGridView2.Rows(13).Cells(1).Value = ms(1)
                                End If
                                If ms.Length = 1 Then
                                    Инфо.DataGridView2.Rows(12).Cells(1).Value = ms(0)
                                End If
                            End If

                        End If

                        Try
                            Инфо.DataGridView1.RowCount = 0
                            ' Columns 8 and 9 are parallel "^" lists of names and values, paired
                            ' by position. For example, "a^b" with "1^2" gives rows (a, 1) and (b,
                            ' 2). If the counts differ, nothing is added. Any failure is caught
                            ' and keeps whatever rows were already added.
                            If Database1DataSet1.Каталог.Rows(ii)(8) <> "" And Database1DataSet1.Каталог.Rows(ii)(9) <> "" Then
                                Dim ms() As String = Database1DataSet1.Каталог.Rows(ii)(8).ToString.Split("^")
                                Dim ms2() As String = Database1DataSet1.Каталог.Rows(ii)(9).ToString.Split("^")
                                If ms.Length = ms2.Length Then
                                    For ki As Integer = 0 To ms.Length - 1 Step 1
                                        Инфо.DataGridView1.Rows.Add()
                                        Инфо.DataGridView1.Rows(Инфо.DataGridView1.Rows.Count - 1).Cells(0).Value = ms(ki).Replace("мм2", "мм²")
                                        Инфо.DataGridView1.Rows(Инфо.DataGridView1.Rows.Count - 1).Cells(1).Value = ms2(ki)
                                    Next
                                End If
                            End If
                        Catch ex As Exception

                        End Try


                        ' These form fields are copied as text for use elsewhere on the form. A
                        ' failure stops the copying at that point and keeps the older values in
                        ' the fields not yet reached.
                        Try
                            Инфо.ANALOG = Database1DataSet1.Каталог.Rows(ii)(14).ToString
                            Инфо.MAGIS = Database1DataSet1.Каталог.Rows(ii)(16).ToString
                            Инфо.OTVETV = Database1DataSet1.Каталог.Rows(ii)(17).ToString
                            Инфо.STOICA = ""
                            ' STOICA is reset to "" first, so a null column 22 cannot carry over
                            ' the value from the previously shown position.
                            If Database1DataSet1.Каталог.Rows(ii)(22) IsNot DBNull.Value Then
                                Инфо.STOICA = Database1DataSet1.Каталог.Rows(ii)(22).ToString
                            End If
                        Catch ex As Exception

                        End Try

                        Инфо.DataGridView3.CurrentCell = Nothing

                        Инфо.DataGridView2.CurrentCell = Инфо.DataGridView2(2, 0)


                        Инфо.DataGridView1.CurrentCell = Nothing
                        Инфо.DataGridView3.ClearSelection()
                        Инфо.DataGridView2.ClearSelection()
                        Инфо.DataGridView1.ClearSelection()
                    Catch ex As Exception

                    End Try


                    ' If the form is minimized, it is restored. Otherwise, if it is hidden, it is
                    ' shown owned by this form. A form that is already visible is left alone and
                    ' only brought to the front below.
                    If Инфо.WindowState = FormWindowState.Minimized Then Инфо.WindowState = FormWindowState.Normal Else If Инфо.Visible <> True Then Инфо.Show(Me)
                    Try
                        Инфо.BringToFront()
                    Catch ex As Exception

                    End Try
                    ' Marks success so that neither the fallback search nor the "not found"
                    ' message runs.
                    bb = 1
                    Exit For
                End If

            Next

        Catch ex As Exception

        End Try

        ' This fallback runs only when no catalogue row was displayed. It collapses the second
        ' split panel and sets the placeholder picture directly. The picture is not cleared first,
        ' and FOTO stays 0.
        If bb = 0 Then


            Try
                Инфо.PictureBox1.Visible = True
                Инфо.PictureBox1.Image = My.Resources.photo


                Инфо.ToolStripButton1.Visible = False
                Инфо.SplitContainer10.Panel2Collapsed = True
                For iil As Integer = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1 Step 1
                    ' The key is built the same way as in the catalogue search, from column 1, a
                    ' space and column 11. For example, brand "C" from maker "D" matches ima "C
                    ' D". Only the first match is used.
                    If Database1DataSet1._Стойка_ж_б.Rows(iil)(1) + " " + Database1DataSet1._Стойка_ж_б.Rows(iil)(11) = ima Then
                        Инфо.Text = "Стойка: " + Database1DataSet1._Стойка_ж_б.Rows(iil)(1)
                        Инфо.DataGridView2.Rows.Clear()
                        Инфо.DataGridView2.RowCount = DISTANCE
                        Инфо.DataGridView2.Refresh()
                        Инфо.DataGridView2.Rows(0).Cells(0).Value = "Марка стойки"
                        Инфо.DataGridView2.Rows(0).Cells(1).Value = Database1DataSet1._Стойка_ж_б.Rows(iil)(1)
                        Инфо.DataGridView2.Rows(1).Cells(0).Value = "Тип стойки"
                        Инфо.DataGridView2.Rows(1).Cells(1).Value = Database1DataSet1._Стойка_ж_б.Rows(iil)(2)
                        Инфо.DataGridView2.Rows(2).Cells(0).Value = "Длина стойки, мм"
                        Инфо.DataGridView2.Rows(2).Cells(1).Value = Database1DataSet1._Стойка_ж_б.Rows(iil)(3)
                        Инфо.DataGridView2.Rows(3).Cells(0).Value = "Объем стойки, м³"
                        Инфо.DataGridView2.Rows(3).Cells(1).Value = Database1DataSet1._Стойка_ж_б.Rows(iil)(4)
                        Инфо.DataGridView2.Rows(4).Cells(0).Value = "Масса стойки, т"
                        Инфо.DataGridView2.Rows(4).Cells(1).Value = Database1DataSet1._Стойка_ж_б.Rows(iil)(5)
                        Инфо.DataGridView2.Rows(5).Cells(0).Value = "Изгибающий момент, тс·м"
                        Инфо.DataGridView2.Rows(5).Cells(1).Value = Database1DataSet1._Стойка_ж_б.Rows(iil)(6)

                        Инфо.DataGridView2.Rows(6).Cells(0).Value = "Морозостойкость"
                        Инфо.DataGridView2.Rows(6).Cells(1).Value = Database1DataSet1._Стойка_ж_б.Rows(iil)(7)
                        Инфо.DataGridView2.Rows(7).Cells(0).Value = "Водонепроницаемость"
                        Инфо.DataGridView2.Rows(7).Cells(1).Value = Database1DataSet1._Стойка_ж_б.Rows(iil)(8)

                        Инфо.DataGridView2.Rows(8).Cells(0).Value = "ГОСТ"
                        Инфо.DataGridView2.Rows(8).Cells(1).Value = Database1DataSet1._Стойка_ж_б.Rows(iil)(12)
                        Инфо.DataGridView2.Rows(9).Cells(0).Value = "Завод-изготовитель"
                        Инфо.DataGridView2.Rows(9).Cells(1).Value = Database1DataSet1._Стойка_ж_б.Rows(iil)(11)
                        ' The combo box gets the value of column DISTANCE. If the value is not yet
                        ' an item, it is added first, so the list grows across calls and the text
                        ' always matches an item.
                        If Инфо.ComboBox1.Items.Contains(Database1DataSet1._Стойка_ж_б.Rows(iil)(DISTANCE)) Then
                            Инфо.ComboBox1.Text = Database1DataSet1._Стойка_ж_б.Rows(iil)(DISTANCE)
                        Else
                            Инфо.ComboBox1.Items.Add(Database1DataSet1._Стойка_ж_б.Rows(iil)(DISTANCE))
                            Инфо.ComboBox1.Text = Database1DataSet1._Стойка_ж_б.Rows(iil)(DISTANCE)
                        End If
                        ' Here the form is shown before the index column is filled, unlike the
                        ' catalogue branch, where showing comes after all the grids.
                        If Инфо.WindowState = FormWindowState.Minimized Then Инфо.WindowState = FormWindowState.Normal Else If Инфо.Visible <> True Then Инфо.Show(Me)
                        Try
                            Инфо.DataGridView2.Rows(0).Cells(2).Value = "3"
                            Инфо.DataGridView2.Rows(1).Cells(2).Value = "2"
                            Инфо.DataGridView2.Rows(9).Cells(2).Value = "5"
                            Инфо.DataGridView2.Rows(4).Cells(2).Value = "8"
                            Инфо.DataGridView2.Rows(8).Cells(2).Value = "9"
                            ' Each index cell is first set to green, then STILLEPRPO can override
                            ' that with the same three colours as the catalogue branch. Unlike the
                            ' catalogue branch, the selection text colour is not set here.
                            For i As Integer = 0 To Инфо.DataGridView2.RowCount - 1
                                Инфо.DataGridView2.Item(2, i).Style.BackColor = Color.Green
                                Инфо.DataGridView2.Item(2, i).Style.ForeColor = Color.White
                                If Первоначальная.STILLEPRPO = 0 Then
                                    Инфо.DataGridView2.Item(2, i).Style.BackColor = Color.Green
                                    Инфо.DataGridView2.Item(2, i).Style.SelectionBackColor = Color.Green
                                End If
                                If Первоначальная.STILLEPRPO = 1 Then
                                    Инфо.DataGridView2.Item(2, i).Style.BackColor = Color.FromArgb(64, 64, 64)
                                    Инфо.DataGridView2.Item(2, i).Style.SelectionBackColor = Color.FromArgb(64, 64, 64)
                                End If
                                If Первоначальная.STILLEPRPO = 2 Then
                                    Инфо.DataGridView2.Item(2, i).Style.BackColor = Color.Maroon
                                    Инфо.DataGridView2.Item(2, i).Style.SelectionBackColor = Color.Maroon
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        Инфо.DataGridView2.CurrentCell = Nothing
                        Инфо.DataGridView2.ClearSelection()
                        ' Marks success so the "not found" toast is skipped. The Exit For keeps
                        ' only the first matching row.
                        bb = 1

                        Exit For
                    End If

                Next

            Catch ex As Exception

            End Try

        End If

        ' Reached when neither table matched, or when both searches ended in a caught exception
        ' before a row was marked as shown.
        If bb = 0 Then
            Try
                ' The toast is built with two equal numeric bounds in each rng.Next call, plus the
                ' message text. Any failure to create or show it is ignored.
                Dim FR As New ToastForm(rng.Next(2000, 2000), "В БАЗЕ нет такой позиции!!!") With {
                    .Height = rng.Next(100, 100)
                }
                FR.Show()
            Catch ex As Exception

            End Try

            ' A minimized Инфо form is closed rather than left holding the previous position's
            ' data. A visible form stays open in the view-only state set at the start.
            If Инфо.WindowState = FormWindowState.Minimized Then Инфо.Close()
        End If
    End Sub

End Class

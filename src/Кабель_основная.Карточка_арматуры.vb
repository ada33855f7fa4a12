' Looks up one catalogue position by a text key and fills the shared Инфо window with it as a
' read-only card. The first search walks the rows of Первоначальная_База.DataGridView2 and, on a
' match, fills the title, picture, the property grid DataGridView2, the composition grid
' DataGridView3, the parameter grid DataGridView1 and several string fields of Инфо, then shows
' the window. Only if that finds nothing does a second search walk DataGridView4 and fill a
' shorter stand card. The local flag DA carries the outcome from one stage to the next, and when
' neither search matches a toast is shown. In both cards the colour of the third property column
' follows Первоначальная.STILLEPRPO.
Imports System.IO.File
Imports System.Security.Cryptography
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Data.SQLite

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ima must equal a row's position text and manufacturer text joined by one space, exactly as
    ''' the loops below build it. For example, a DataGridView2 row with "P" in column 1 and "M" in
    ''' column DISTANCE matches only ima = "P M". The first matching row wins.
    ''' </summary>
    Public Sub INFOKATALOG1(ByVal ima As String)

        ' DA stays 0 until one of the two searches fills a card and sets it to 1. The checks after
        ' each search read it to decide whether to try the stand table and then whether to report
        ' a miss.
        Dim DA As Integer = 0
        ' The read-only setup below always runs before the search. It hides the edit buttons,
        ' drops the context menus and locks the key columns, so these changes stay on Инфо even
        ' when no position is found. FOTO is reset to 0 here and set to 1 only when a picture file
        ' really loads.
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
            ' The loop stops at the first match through Exit For. Any exception escaping it goes
            ' to the outer Catch and leaves DA at 0, which sends control to the stand search.
            For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                If Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value = ima Then

                    Инфо.Text = Первоначальная_База.DataGridView2.Item(2, i).Value + " " + Первоначальная_База.DataGridView2.Item(1, i).Value

                    ' The combo text comes from column 6. A failure here is swallowed so that the
                    ' rest of the card is still filled.
                    Try
                        Инфо.ComboBox1.Text = Первоначальная_База.DataGridView2.Item(6, i).Value
                    Catch ex As Exception

                    End Try


                    Try
                        ' The picture path is База_данных.put followed by the file name stored in
                        ' column 11. If the file is missing, or loading it throws, the default
                        ' photo resource is shown and FOTO stays 0.
                        If System.IO.File.Exists(База_данных.put + Первоначальная_База.DataGridView2.Item(11, i).Value) Then
                            ReplacePicture(Инфо.PictureBox1, Image.FromFile(База_данных.put + Первоначальная_База.DataGridView2.Item(11, i).Value))
                            Инфо.FOTO = 1
                        Else
                            ReplacePicture(Инфо.PictureBox1, My.Resources.photo)
                        End If
                    Catch ex As Exception
                        ReplacePicture(Инфо.PictureBox1, My.Resources.photo)
                    End Try



                    ' This Try covers the whole property, composition and parameter filling. An
                    ' exception anywhere inside skips the rest of it, but the window is still
                    ' shown and DA still set, because those steps come after its Catch.
                    Try
                        Инфо.DataGridView2.Rows.Clear()

                        Инфо.DataGridView2.RowCount = 14

                        Инфо.DataGridView2.Rows(0).Cells(0).Value = "Позиция, тип, марка..."
                        Инфо.DataGridView2.Rows(0).Cells(1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value

                        Инфо.DataGridView2.Rows(1).Cells(0).Value = "Наименование"
                        Инфо.DataGridView2.Rows(1).Cells(1).Value = Первоначальная_База.DataGridView2.Item(2, i).Value

                        Инфо.DataGridView2.Rows(2).Cells(0).Value = "Завод-изготовитель"
                        Инфо.DataGridView2.Rows(2).Cells(1).Value = Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value

                        Инфо.DataGridView2.Rows(3).Cells(0).Value = "Назначение"
                        Инфо.DataGridView2.Rows(3).Cells(1).Value = Первоначальная_База.DataGridView2.Item(3, i).Value

                        Инфо.DataGridView2.Rows(4).Cells(0).Value = "Масса, г"
                        Инфо.DataGridView2.Rows(4).Cells(1).Value = Первоначальная_База.DataGridView2.Item(4, i).Value

                        Инфо.DataGridView2.Rows(5).Cells(0).Value = "Нагрузка (MPH), кН"
                        Инфо.DataGridView2.Rows(5).Cells(1).Value = Первоначальная_База.DataGridView2.Item(5, i).Value

                        Инфо.DataGridView2.Rows(6).Cells(0).Value = "Напряжение, кВ"
                        Инфо.DataGridView2.Rows(6).Cells(1).Value = Первоначальная_База.DataGridView2.Item(15, i).Value


                        Инфо.DataGridView2.Rows(7).Cells(0).Value = "ГОСТ"
                        Инфо.DataGridView2.Rows(7).Cells(1).Value = Первоначальная_База.DataGridView2.Item(12, i).Value

                        Инфо.DataGridView2.Rows(8).Cells(0).Value = "Единица измерения"
                        Инфо.DataGridView2.Rows(8).Cells(1).Value = Первоначальная_База.DataGridView2.Item(13, i).Value


                        Инфо.DataGridView2.Rows(9).Cells(0).Value = "Наименование СТО"
                        Инфо.DataGridView2.Rows(DISTANCE).Cells(0).Value = "Расшифровка наименования СТО"

                        ' A null in column 18 writes neither STO cell. Those cells are fresh rows
                        ' after the Rows.Clear above, so they stay blank.
                        If Not Первоначальная_База.DataGridView2.Item(18, i).Value Is DBNull.Value Then
                            If Первоначальная_База.DataGridView2.Item(18, i).Value = "" Then
                                Инфо.DataGridView2.Rows(9).Cells(1).Value = ""
                                Инфо.DataGridView2.Rows(DISTANCE).Cells(1).Value = ""
                            Else

                                ' Column 18 holds "name^decoding". A value without a caret leaves
                                ' the decoding cell empty.
                                Dim naimRasshifrovka As String() = Первоначальная_База.DataGridView2.Item(18, i).Value.ToString.Split("^")

                                Инфо.DataGridView2.Rows(9).Cells(1).Value = naimRasshifrovka(0)
                                Инфо.DataGridView2.Rows(DISTANCE).Cells(1).Value = If(naimRasshifrovka.Length > 1, naimRasshifrovka(1), "")

                            End If


                        End If


                        Инфо.DataGridView2.Rows(11).Cells(0).Value = "Позиция заменена на..."
                        ' Column 19 holds the replacing position. A null leaves the row blank.
                        If Not Первоначальная_База.DataGridView2.Item(19, i).Value Is DBNull.Value Then
                            Инфо.DataGridView2.Rows(11).Cells(1).Value = Первоначальная_База.DataGridView2.Item(19, i).Value
                        End If


                        ' The previous position's composition goes, so an empty or null one shows (and saves) none.
                        Инфо.DataGridView3.RowCount = 0
                        If Not Первоначальная_База.DataGridView2.Item(20, i).Value Is DBNull.Value Then
                            ' Only a non-empty composition makes GroupBox1 visible and switches to
                            ' tab 1. An empty one leaves GroupBox1 as an earlier call left it and
                            ' does not change the tab.
                            If Первоначальная_База.DataGridView2.Item(20, i).Value <> "" Then
                                Инфо.GroupBox1.Visible = True
                                ' Items are separated by "^" and fields within an item by "*". For
                                ' example, "A*2*м^B" yields the rows (A, 2, м) and (B, 1, шт.),
                                ' because a bare name defaults to one piece.
                                Dim sostavKompl As String() = Первоначальная_База.DataGridView2.Item(20, i).Value.ToString.Split("^")
                                For k As Integer = 0 To sostavKompl.Length - 1
                                    Dim polyaKompl() As String = sostavKompl(k).Split("*")

                                    ' Only items with one field or with exactly three fields
                                    ' produce a row. An item with two fields, or with four or
                                    ' more, is silently skipped.
                                    If polyaKompl.Length = 1 Then
                                        Инфо.DataGridView3.Rows.Add()
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(0).Value = polyaKompl(0)
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(1).Value = "1"
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(2).Value = "шт."
                                    End If

                                    If polyaKompl.Length = 3 Then
                                        Инфо.DataGridView3.Rows.Add()
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(0).Value = polyaKompl(0)
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(1).Value = polyaKompl(1)
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(2).Value = polyaKompl(2)
                                    End If


                                Next
                                Инфо.TabControl1.SelectedIndex = 1
                            End If
                        End If


                        Инфо.DataGridView2.Rows(12).Cells(0).Value = "Код продукции"
                        Инфо.DataGridView2.Rows(13).Cells(0).Value = "Артикул"

                        Инфо.DataGridView2.Rows(12).Cells(1).Value = ""
                        Инфо.DataGridView2.Rows(13).Cells(1).Value = ""


                        ' Fixed marker texts go into the third column of rows 0, 1, 2, 4, 7, 8 and
                        ' 12 only. The other rows keep an empty third cell, but the loop below
                        ' styles every row.
                        Try
                            Инфо.DataGridView2.Rows(0).Cells(2).Value = "3 (2)"
                            Инфо.DataGridView2.Rows(1).Cells(2).Value = "2"
                            Инфо.DataGridView2.Rows(2).Cells(2).Value = "5"
                            Инфо.DataGridView2.Rows(4).Cells(2).Value = "8"
                            Инфо.DataGridView2.Rows(8).Cells(2).Value = "6"


                            Инфо.DataGridView2.Rows(7).Cells(2).Value = "9"

                            Инфо.DataGridView2.Rows(12).Cells(2).Value = "4"

                            ' The text is always white. The background depends on the style value:
                            ' 0 is green, 1 is dark grey (64, 64, 64) and 2 is maroon. Any other
                            ' value leaves the back colours as they were.
                            For k As Integer = 0 To Инфо.DataGridView2.RowCount - 1

                                Инфо.DataGridView2(2, k).Style.ForeColor = Color.White
                                Инфо.DataGridView2(2, k).Style.SelectionForeColor = Color.White
                                If Первоначальная.STILLEPRPO = 0 Then
                                    Инфо.DataGridView2(2, k).Style.BackColor = Color.Green
                                    Инфо.DataGridView2(2, k).Style.SelectionBackColor = Color.Green
                                End If
                                If Первоначальная.STILLEPRPO = 1 Then
                                    Инфо.DataGridView2(2, k).Style.BackColor = Color.FromArgb(64, 64, 64)
                                    Инфо.DataGridView2(2, k).Style.SelectionBackColor = Color.FromArgb(64, 64, 64)
                                End If
                                If Первоначальная.STILLEPRPO = 2 Then
                                    Инфо.DataGridView2(2, k).Style.BackColor = Color.Maroon
                                    Инфо.DataGridView2(2, k).Style.SelectionBackColor = Color.Maroon
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' Column 21 holds "code^article". One part fills only the code. Three or
                        ' more parts fill neither, so both cells keep the empty strings written
                        ' just above.
                        If Not Первоначальная_База.DataGridView2.Item(21, i).Value Is DBNull.Value Then
                            If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                Dim kodArtikul As String() = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")

                                If kodArtikul.Length = 2 Then
                                    Инфо.DataGridView2.Rows(12).Cells(1).Value = kodArtikul(0)
                                    Инфо.DataGridView2.Rows(13).Cells(1).Value = kodArtikul(1)
                                End If

                                If kodArtikul.Length = 1 Then
                                    Инфо.DataGridView2.Rows(12).Cells(1).Value = kodArtikul(0)
                                End If

                            End If
                        End If

                        ' The parameter grid is emptied first, so a position without parameters
                        ' does not show the previous one's.
                        Try
                            Инфо.DataGridView1.RowCount = 0
                            ' Names come from column 8 and values from column 9. Both are
                            ' "^"-separated lists that are paired by position.
                            If Первоначальная_База.DataGridView2.Item(8, i).Value <> "" And Первоначальная_База.DataGridView2.Item(9, i).Value <> "" Then
                                Dim s As String() = Первоначальная_База.DataGridView2.Item(8, i).Value.ToString.Split("^")
                                Dim znachParam As String() = Первоначальная_База.DataGridView2.Item(9, i).Value.ToString.Split("^")

                                ' Lists of different lengths leave the grid empty rather than
                                ' pairing them wrongly. For example, names "Сечение, мм2^Длина"
                                ' with values "10^5" give two rows, and the first name is shown as
                                ' "Сечение, мм²".
                                If s.Length = znachParam.Length Then
                                    For o As Integer = 0 To s.Length - 1
                                        Инфо.DataGridView1.Rows.Add()
                                        Инфо.DataGridView1.Rows(Инфо.DataGridView1.Rows.Count - 1).Cells(0).Value = s(o).Replace("мм2", "мм²")
                                        Инфо.DataGridView1.Rows(Инфо.DataGridView1.Rows.Count - 1).Cells(1).Value = znachParam(o)
                                    Next
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        ' Columns 14, 16 and 17 are copied into the string fields ANALOG, MAGIS
                        ' and OTVETV. STOICA is cleared before column 22 is read, so a null there
                        ' does not keep the previous position's value. If an earlier assignment
                        ' throws, the later ones are skipped and keep their old values.
                        Try
                            Инфо.ANALOG = Первоначальная_База.DataGridView2.Item(14, i).Value.ToString
                            Инфо.MAGIS = Первоначальная_База.DataGridView2.Item(16, i).Value.ToString
                            Инфо.OTVETV = Первоначальная_База.DataGridView2.Item(17, i).Value.ToString
                            Инфо.STOICA = ""
                            If Not Первоначальная_База.DataGridView2.Item(22, i).Value Is DBNull.Value Then
                                Инфо.STOICA = Первоначальная_База.DataGridView2.Item(22, i).Value.ToString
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

                    ' A minimized window is only restored. Otherwise a hidden window is shown with
                    ' this form as its owner, and a window that is already open is left as it is.
                    If Инфо.WindowState = FormWindowState.Minimized Then
                        Инфо.WindowState = FormWindowState.Normal
                    Else

                        If Инфо.Visible = False Then
                            Инфо.Show(Me)
                        End If

                    End If

                    ' Bringing Инфо to the front is attempted for every match, and its failure is
                    ' ignored.
                    Try
                        Инфо.BringToFront()
                    Catch ex As Exception

                    End Try

                    ' This marks the position as found, so neither the stand search nor the
                    ' not-found toast runs.
                    DA = 1

                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try


        ' The stand table is searched only when no catalogue row matched, or when the first search
        ' threw before any match.
        If DA = 0 Then
            ' These settings apply before the stand search. The default photo and the collapsed
            ' Panel2 therefore remain even when no stand matches either.
            Try
                Инфо.PictureBox1.Visible = True
                Инфо.PictureBox1.Image = My.Resources.photo
                Инфо.ToolStripButton1.Visible = False
                Инфо.SplitContainer10.Panel2Collapsed = True

                ' A stand row's key is column 1 and column 11, the manufacturer, joined by one
                ' space. The first match wins.
                For i As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                    ' The property grid is rebuilt with DISTANCE rows. Rows 0 to 9 get fixed
                    ' labels, and the title is "Стойка: " followed by the mark.
                    If Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value = ima Then


                        Инфо.Text = "Стойка: " + Первоначальная_База.DataGridView4.Item(1, i).Value

                        Инфо.DataGridView2.Rows.Clear()
                        Инфо.DataGridView2.RowCount = DISTANCE
                        Инфо.DataGridView2.Refresh()

                        Инфо.DataGridView2.Rows(0).Cells(0).Value = "Марка стойки"
                        Инфо.DataGridView2.Rows(0).Cells(1).Value = Первоначальная_База.DataGridView4.Item(1, i).Value

                        Инфо.DataGridView2.Rows(1).Cells(0).Value = "Тип стойки"
                        Инфо.DataGridView2.Rows(1).Cells(1).Value = Первоначальная_База.DataGridView4.Item(2, i).Value

                        Инфо.DataGridView2.Rows(2).Cells(0).Value = "Длина стойки, мм"
                        Инфо.DataGridView2.Rows(2).Cells(1).Value = Первоначальная_База.DataGridView4.Item(3, i).Value

                        Инфо.DataGridView2.Rows(3).Cells(0).Value = "Объем стойки, м³"
                        Инфо.DataGridView2.Rows(3).Cells(1).Value = Первоначальная_База.DataGridView4.Item(4, i).Value

                        Инфо.DataGridView2.Rows(4).Cells(0).Value = "Масса стойки, т"
                        Инфо.DataGridView2.Rows(4).Cells(1).Value = Первоначальная_База.DataGridView4.Item(5, i).Value


                        Инфо.DataGridView2.Rows(5).Cells(0).Value = "Изгибающий момент, тс·м"
                        Инфо.DataGridView2.Rows(5).Cells(1).Value = Первоначальная_База.DataGridView4.Item(6, i).Value

                        Инфо.DataGridView2.Rows(6).Cells(0).Value = "Морозостойкость"
                        Инфо.DataGridView2.Rows(6).Cells(1).Value = Первоначальная_База.DataGridView4.Item(7, i).Value

                        Инфо.DataGridView2.Rows(7).Cells(0).Value = "Водонепроницаемость"
                        Инфо.DataGridView2.Rows(7).Cells(1).Value = Первоначальная_База.DataGridView4.Item(8, i).Value

                        Инфо.DataGridView2.Rows(8).Cells(0).Value = "ГОСТ"
                        Инфо.DataGridView2.Rows(8).Cells(1).Value = Первоначальная_База.DataGridView4.Item(12, i).Value

                        Инфо.DataGridView2.Rows(9).Cells(0).Value = "Завод-изготовитель"
                        Инфо.DataGridView2.Rows(9).Cells(1).Value = Первоначальная_База.DataGridView4.Item(11, i).Value

                        ' The stand's column DISTANCE value is added to the combo items when
                        ' absent, so the text always matches an item. The item list keeps growing
                        ' across calls.
                        If Инфо.ComboBox1.Items.Contains(Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value) Then
                            Инфо.ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value
                        Else
                            Инфо.ComboBox1.Items.Add(Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value)
                            Инфо.ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value
                        End If

                        ' This uses the same restore-or-show logic as the catalogue card, but
                        ' there is no BringToFront here.
                        If Инфо.WindowState = FormWindowState.Minimized Then
                            Инфо.WindowState = FormWindowState.Normal
                        Else

                            If Инфо.Visible = False Then
                                Инфо.Show(Me)
                            End If

                        End If


                    ' The marker texts here differ from the catalogue card's. The loop first sets
                    ' every third cell green on white and then applies the style colours. Because
                    ' of that, a STILLEPRPO value other than 0, 1 or 2 ends up green.
                    Try
                        Инфо.DataGridView2.Rows(0).Cells(2).Value = "3"
                        Инфо.DataGridView2.Rows(1).Cells(2).Value = "2"
                        Инфо.DataGridView2.Rows(9).Cells(2).Value = "5"
                        Инфо.DataGridView2.Rows(4).Cells(2).Value = "8"
                        Инфо.DataGridView2.Rows(8).Cells(2).Value = "9"

                        For k As Integer = 0 To Инфо.DataGridView2.RowCount - 1
                            Инфо.DataGridView2(2, k).Style.BackColor = Color.Green
                            Инфо.DataGridView2(2, k).Style.ForeColor = Color.White

                            If Первоначальная.STILLEPRPO = 0 Then
                                Инфо.DataGridView2(2, k).Style.BackColor = Color.Green
                                Инфо.DataGridView2(2, k).Style.SelectionBackColor = Color.Green
                            End If
                            If Первоначальная.STILLEPRPO = 1 Then
                                Инфо.DataGridView2(2, k).Style.BackColor = Color.FromArgb(64, 64, 64)
                                Инфо.DataGridView2(2, k).Style.SelectionBackColor = Color.FromArgb(64, 64, 64)
                            End If
                            If Первоначальная.STILLEPRPO = 2 Then
                                Инфо.DataGridView2(2, k).Style.BackColor = Color.Maroon
                                Инфо.DataGridView2(2, k).Style.SelectionBackColor = Color.Maroon
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Инфо.DataGridView2.CurrentCell = Nothing
                    Инфо.DataGridView2.ClearSelection()

                    ' DA = 1 here suppresses the not-found toast, and Exit For keeps the first
                    ' matching stand.
                    DA = 1
                    Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

        End If


        ' DA is still 0 only if neither table produced a match.
        If DA = 0 Then
            Try
                ' The toast reports that the position is absent from the database. Any failure to
                ' create or show it is ignored.
                Dim Toast_Form As New ToastForm(rng.Next(2000, 2000), "В БАЗЕ нет такой позиции!!!") With {
                    .Height = rng.Next(100, 100)
                }

                Toast_Form.Show()
            Catch ex As Exception

            End Try


            ' A minimized Инфо is closed on a miss. A window that is open keeps the previous
            ' card's data, with only the setup changes above applied.
            If Инфо.WindowState = FormWindowState.Minimized Then

                Инфо.Close()
            End If

        End If

    End Sub

End Class

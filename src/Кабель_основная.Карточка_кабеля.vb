' Builds a read-only two-column card (label, value) for one catalog entry in the grid of the
' Кабель_информация form and then shows that form as owned by this one. The entry is looked up by
' a "mark + space + manufacturer" key in one of two source grids of Первоначальная_База:
' DataGridView7 for cables, DataGridView6 for other positions. The cable card has a fixed layout
' and writes rows by absolute index, while the position card appends rows at RowCount - 1 because
' its length depends on the position type and on optional extra attributes. Both branches may also
' load a picture whose file name is stored in the matched row. Option Strict Off is relied on
' throughout, since cell values are Objects that are compared with strings and joined with +
' without casts.
Option Strict Off
Option Explicit On
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' IMA must match a source row's mark, one space, then its manufacturer exactly, for example
    ''' "A1 B2" for mark "A1" and manufacturer "B2". TIP selects the source: exactly "Кабель" uses
    ''' the cable grid, and any other value, including Nothing, uses the positions grid.
    ''' </summary>
    Sub INFOKATALOGKL(ByVal IMA As String, ByVal TIP As String)
        ' Both branches clear the target grid before filling it. An empty grid after the search
        ' therefore means no row matched, and the window title is set from that.
        If TIP = "Кабель" Then
            Кабель_информация.DataGridView1.Rows.Clear()

            ' Each source row is scanned in order. If the source grid has no rows, the loop body
            ' never runs, the target stays empty and the "not found" title is shown.
            For XXX As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1
                ' The key is rebuilt from column 1 (mark) and column 4 (manufacturer) of each row.
                ' On a match, exactly one row is added before each pair of writes, so the absolute
                ' indices 0, 1, 2 … line up with the rows just added to the freshly cleared grid.
                ' Most labels k read source column k + 1. Column 41 is not read: the last two rows
                ' take columns 42 and 43.
                If IMA = Первоначальная_База.DataGridView7.Item(1, XXX).Value + " " + Первоначальная_База.DataGridView7.Item(4, XXX).Value Then

                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка кабеля"
                    Кабель_информация.DataGridView1.Item(1, 0).Value = Первоначальная_База.DataGridView7.Item(1, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование (спецификация)"
                    Кабель_информация.DataGridView1.Item(1, 1).Value = Первоначальная_База.DataGridView7.Item(2, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 2).Value = "Наименование (объёмы работ)"
                    Кабель_информация.DataGridView1.Item(1, 2).Value = Первоначальная_База.DataGridView7.Item(3, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 3).Value = "Завод-изготовитель"
                    Кабель_информация.DataGridView1.Item(1, 3).Value = Первоначальная_База.DataGridView7.Item(4, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 4).Value = "Номинальное напряжение, кВ"
                    Кабель_информация.DataGridView1.Item(1, 4).Value = Первоначальная_База.DataGridView7.Item(5, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 5).Value = "Сечение жилы, мм²"
                    Кабель_информация.DataGridView1.Item(1, 5).Value = Первоначальная_База.DataGridView7.Item(6, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 6).Value = "Материал жилы"
                    Кабель_информация.DataGridView1.Item(1, 6).Value = Первоначальная_База.DataGridView7.Item(7, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 7).Value = "Конструкция жилы"
                    Кабель_информация.DataGridView1.Item(1, 7).Value = Первоначальная_База.DataGridView7.Item(8, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 8).Value = "Диаметр жилы, мм"
                    Кабель_информация.DataGridView1.Item(1, 8).Value = Первоначальная_База.DataGridView7.Item(9, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 9).Value = "Сопротивление жилы постоянному току, Ом/км"
                    Кабель_информация.DataGridView1.Item(1, 9).Value = Первоначальная_База.DataGridView7.Item(DISTANCE, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, DISTANCE).Value = "Наружный диаметр кабеля, мм"
                    Кабель_информация.DataGridView1.Item(1, DISTANCE).Value = Первоначальная_База.DataGridView7.Item(11, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 11).Value = "Длительно допустимая температура жилы, С°"
                    Кабель_информация.DataGridView1.Item(1, 11).Value = Первоначальная_База.DataGridView7.Item(12, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 12).Value = "Сечение экрана, мм²"
                    Кабель_информация.DataGridView1.Item(1, 12).Value = Первоначальная_База.DataGridView7.Item(13, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 13).Value = "Материал экрана"
                    Кабель_информация.DataGridView1.Item(1, 13).Value = Первоначальная_База.DataGridView7.Item(14, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 14).Value = "Конструкция экрана"
                    Кабель_информация.DataGridView1.Item(1, 14).Value = Первоначальная_База.DataGridView7.Item(15, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 15).Value = "Толщина экрана, мм"
                    Кабель_информация.DataGridView1.Item(1, 15).Value = Первоначальная_База.DataGridView7.Item(16, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 16).Value = "Толщина внутреннего полимерного электропроводящего слоя, мм"
                    Кабель_информация.DataGridView1.Item(1, 16).Value = Первоначальная_База.DataGridView7.Item(17, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 17).Value = "Максимальная температура экрана, С°"
                    Кабель_информация.DataGridView1.Item(1, 17).Value = Первоначальная_База.DataGridView7.Item(18, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 18).Value = "Сечение жилы по МЭК 228, мм²"
                    Кабель_информация.DataGridView1.Item(1, 18).Value = Первоначальная_База.DataGridView7.Item(19, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 19).Value = "Ёмкость кабеля, мкФ/км"
                    Кабель_информация.DataGridView1.Item(1, 19).Value = Первоначальная_База.DataGridView7.Item(20, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 20).Value = "Толщина изоляции из СПЭ, мм"
                    Кабель_информация.DataGridView1.Item(1, 20).Value = Первоначальная_База.DataGridView7.Item(21, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 21).Value = "Толщина наружного полимерного электропроводящего слоя, мм"
                    Кабель_информация.DataGridView1.Item(1, 21).Value = Первоначальная_База.DataGridView7.Item(22, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 22).Value = "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм"
                    Кабель_информация.DataGridView1.Item(1, 22).Value = Первоначальная_База.DataGridView7.Item(23, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 23).Value = "Толщина электропроводящей водонабухающей ленты поверх экрана, мм"
                    Кабель_информация.DataGridView1.Item(1, 23).Value = Первоначальная_База.DataGridView7.Item(24, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 24).Value = "Толщина алюмополимерной герметизирующей ленты, мм"
                    Кабель_информация.DataGridView1.Item(1, 24).Value = Первоначальная_База.DataGridView7.Item(25, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 25).Value = "Удельное термическое сопротивление изоляции (СПЭ), К·м/Вт"
                    Кабель_информация.DataGridView1.Item(1, 25).Value = Первоначальная_База.DataGridView7.Item(26, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 26).Value = "Удельное термическое сопротивление наружной полимерной оболочки, К·м/Вт"
                    Кабель_информация.DataGridView1.Item(1, 26).Value = Первоначальная_База.DataGridView7.Item(27, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 27).Value = "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К·м/Вт"
                    Кабель_информация.DataGridView1.Item(1, 27).Value = Первоначальная_База.DataGridView7.Item(28, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 28).Value = "Макимально допустимая температура жилы кабеля при протекании Iкз, С°"
                    Кабель_информация.DataGridView1.Item(1, 28).Value = Первоначальная_База.DataGridView7.Item(29, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 29).Value = "Макимально допустимая температура экрана кабеля при протекании Iкз, С°"
                    Кабель_информация.DataGridView1.Item(1, 29).Value = Первоначальная_База.DataGridView7.Item(30, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 30).Value = "Количество трубок оптических волокон, шт."
                    Кабель_информация.DataGridView1.Item(1, 30).Value = Первоначальная_База.DataGridView7.Item(31, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 31).Value = "Объемная удельная теплоемкость водонаб. слоя, Дж/(К·м³)"
                    Кабель_информация.DataGridView1.Item(1, 31).Value = Первоначальная_База.DataGridView7.Item(32, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 32).Value = "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж/(К·м³)"
                    Кабель_информация.DataGridView1.Item(1, 32).Value = Первоначальная_База.DataGridView7.Item(33, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 33).Value = "Коэффициент диэлектрических потерь для СПЭ"
                    Кабель_информация.DataGridView1.Item(1, 33).Value = Первоначальная_База.DataGridView7.Item(34, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 34).Value = "Относительная диэлектричская проницаемость для СПЭ"
                    Кабель_информация.DataGridView1.Item(1, 34).Value = Первоначальная_База.DataGridView7.Item(35, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 35).Value = "Наличие металлической ленты поверх проволок экрана"
                    Кабель_информация.DataGridView1.Item(1, 35).Value = Первоначальная_База.DataGridView7.Item(36, XXX).Value
                    ' Column 37 holds the picture's file name. The picture block sits between
                    ' target rows 35 and 36 and adds no grid row, so the row numbering that
                    ' follows is unaffected. An empty name only hides the picture box and leaves
                    ' whatever image it held.
                    If Первоначальная_База.DataGridView7.Item(37, XXX).Value = "" Then
                        Кабель_информация.PictureBox1.Visible = False
                    Else
                        ' Any failure while loading is swallowed. A file that is not a readable
                        ' image clears and hides the picture.
                        Try
                            ' The previous image is released before a new one is loaded.
                            ReplacePicture(Кабель_информация.PictureBox1, Nothing)
                            ' The full path is put followed directly by the stored name, with no
                            ' separator inserted, so one of the two must supply it. Image.FromFile
                            ' keeps the file open for as long as the loaded image is alive.
                            If System.IO.File.Exists(put + Первоначальная_База.DataGridView7.Item(37, XXX).Value) = True Then
                                Кабель_информация.PictureBox1.Image = System.Drawing.Image.FromFile(put + Первоначальная_База.DataGridView7.Item(37, XXX).Value)
                                Кабель_информация.PictureBox1.Visible = True
                            Else
                                Кабель_информация.PictureBox1.Image = Nothing
                                Кабель_информация.PictureBox1.Visible = False
                            End If
                        Catch ex As Exception
                            Кабель_информация.PictureBox1.Visible = False
                        End Try
                    End If
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 36).Value = "Масса кабеля, кг/км"
                    Кабель_информация.DataGridView1.Item(1, 36).Value = Первоначальная_База.DataGridView7.Item(38, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 37).Value = "Минимальный радиус изгиба кабеля, см"
                    Кабель_информация.DataGridView1.Item(1, 37).Value = Первоначальная_База.DataGridView7.Item(39, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 38).Value = "Допустимое усилие тяжения, кн"
                    Кабель_информация.DataGridView1.Item(1, 38).Value = Первоначальная_База.DataGridView7.Item(40, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 39).Value = "Количество жил, шт."
                    Кабель_информация.DataGridView1.Item(1, 39).Value = Первоначальная_База.DataGridView7.Item(42, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 40).Value = "ГОСТ"
                    Кабель_информация.DataGridView1.Item(1, 40).Value = Первоначальная_База.DataGridView7.Item(43, XXX).Value
                    ' Only the first matching row is shown. Later rows with the same mark and
                    ' manufacturer are never reached.
                    Exit For
                End If
            Next

            ' A match always adds 41 rows, so zero rows can only mean that no source row had the
            ' requested key.
            If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                Кабель_информация.Text = "Такого кабеля нет в базе!!!"
            Else
                Кабель_информация.Text = "Информация"
            End If
        Else
            Кабель_информация.DataGridView1.Rows.Clear()

            ' Position lookup against DataGridView6. Rows 0 to 6 are laid out at fixed indices.
            ' Everything after them is appended and addressed as RowCount - 1, because the
            ' dimension block can add up to three extra rows and the attribute list has any
            ' length.
            For XXX As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                ' For positions the manufacturer sits in column 9, so the key is column 1 + " " +
                ' column 9. The same column 9 is later shown under "Завод-изготовитель".
                If IMA = Первоначальная_База.DataGridView6.Item(1, XXX).Value + " " + Первоначальная_База.DataGridView6.Item(9, XXX).Value Then

                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка позиции"
                    Кабель_информация.DataGridView1.Item(1, 0).Value = Первоначальная_База.DataGridView6.Item(1, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование"
                    Кабель_информация.DataGridView1.Item(1, 1).Value = Первоначальная_База.DataGridView6.Item(2, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 2).Value = "Тип/подкатегория"
                    Кабель_информация.DataGridView1.Item(1, 2).Value = Первоначальная_База.DataGridView6.Item(3, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 3).Value = "Категория"
                    Кабель_информация.DataGridView1.Item(1, 3).Value = Первоначальная_База.DataGridView6.Item(4, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 4).Value = "Масса, кг"
                    ' Column 5 holds the mass, which is divided by 1000 and shown with three
                    ' decimals. For example, 2500 becomes 2.5, shown as "2.500" with the current
                    ' culture's decimal separator. CDbl also parses the stored text using the
                    ' current culture. An empty cell gives an empty value instead of being parsed.
                    If Первоначальная_База.DataGridView6.Item(5, XXX).Value = "" Then
                        Кабель_информация.DataGridView1.Item(1, 4).Value = ""
                    Else
                        Кабель_информация.DataGridView1.Item(1, 4).Value = Format(CDbl(Первоначальная_База.DataGridView6.Item(5, XXX).Value) / 1000, "0.000")
                    End If

                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 5).Value = "Объём, м³"
                    Кабель_информация.DataGridView1.Item(1, 5).Value = Первоначальная_База.DataGridView6.Item(6, XXX).Value

                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, 6).Value = "Размеры"
                    Кабель_информация.DataGridView1.Item(1, 6).Value = ""

                    ' Row 6 was just added as a generic "Размеры" row with an empty value, and
                    ' these type checks may overwrite it. The type is read back from target row 2,
                    ' which holds source column 3. For "Плита" and "Лоток", column 7 must contain
                    ' exactly three "^"-separated parts (length, width, height). For example,
                    ' "1000^500^80" is shown as "1000 , 500 , 80".
                    If Кабель_информация.DataGridView1.Item(1, 2).Value = "Плита" Or Кабель_информация.DataGridView1.Item(1, 2).Value = "Лоток" Then
                        ' A failure here, such as a cell value of Nothing reaching ToString, is
                        ' swallowed. Row 6 then keeps its "Размеры" label with an empty value.
                        Try

                            Dim razmery() As String = Первоначальная_База.DataGridView6.Item(7, XXX).Value.ToString.Split("^")
                            ' Any part count other than three leaves the placeholder row
                            ' untouched.
                            If razmery.Length = 3 Then
                                Кабель_информация.DataGridView1.Item(0, 6).Value = "Длина, Ширина, Высота, мм"
                                Кабель_информация.DataGridView1.Item(1, 6).Value = razmery(0) + " , " + razmery(1) + " , " + razmery(2)
                            End If
                        Catch ex As Exception

                        End Try
                    End If


                    ' For "Труба", column 7 may have two or four "^"-separated parts. Two parts
                    ' fill row 6 with diameter and wall thickness as one combined value. Four
                    ' parts spread over row 6 and three new rows, in this order: diameter, wall
                    ' thickness, ring stiffness, pulling force. Any other count leaves the
                    ' placeholder.
                    If Кабель_информация.DataGridView1.Item(1, 2).Value = "Труба" Then
                        ' A failure while splitting is swallowed. Rows that were already written
                        ' stay as they are.
                        Try

                            Dim razmery() As String = Первоначальная_База.DataGridView6.Item(7, XXX).Value.ToString.Split("^")
                            If razmery.Length = 2 Then
                                Кабель_информация.DataGridView1.Item(0, 6).Value = "Диаметр, Толщина стенки, мм"
                                Кабель_информация.DataGridView1.Item(1, 6).Value = razmery(0) + " , " + razmery(1)
                            End If
                            ' At this point RowCount - 1 is still row 6, so the first pair of
                            ' writes relabels the placeholder rather than adding a row. Each later
                            ' value gets its own new row. For example, "110^6.3^8^5" yields four
                            ' rows with 110, 6.3, 8 and 5.
                            If razmery.Length = 4 Then
                                Кабель_информация.DataGridView1.Item(0, Кабель_информация.DataGridView1.RowCount - 1).Value = "Диаметр трубы, мм"
                                Кабель_информация.DataGridView1.Item(1, Кабель_информация.DataGridView1.RowCount - 1).Value = razmery(0)
                                Кабель_информация.DataGridView1.Rows.Add()
                                Кабель_информация.DataGridView1.Item(0, Кабель_информация.DataGridView1.RowCount - 1).Value = "Толщина стенки трубы, мм"
                                Кабель_информация.DataGridView1.Item(1, Кабель_информация.DataGridView1.RowCount - 1).Value = razmery(1)
                                Кабель_информация.DataGridView1.Rows.Add()
                                Кабель_информация.DataGridView1.Item(0, Кабель_информация.DataGridView1.RowCount - 1).Value = "Кольцевая жесткость, кН/м²"
                                Кабель_информация.DataGridView1.Item(1, Кабель_информация.DataGridView1.RowCount - 1).Value = razmery(2)
                                Кабель_информация.DataGridView1.Rows.Add()
                                Кабель_информация.DataGridView1.Item(0, Кабель_информация.DataGridView1.RowCount - 1).Value = "Усилие протяжки, кН"
                                Кабель_информация.DataGridView1.Item(1, Кабель_информация.DataGridView1.RowCount - 1).Value = razmery(3)
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, Кабель_информация.DataGridView1.RowCount - 1).Value = "Единица измерения"
                    Кабель_информация.DataGridView1.Item(1, Кабель_информация.DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(8, XXX).Value.ToString.Replace("м3", "м³").Replace("м2", "м²")
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, Кабель_информация.DataGridView1.RowCount - 1).Value = "Завод-изготовитель"
                    Кабель_информация.DataGridView1.Item(1, Кабель_информация.DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(9, XXX).Value
                    ' This grid stores the picture file name in column DISTANCE. An empty name
                    ' hides the picture box, and the loading below follows the same rules as the
                    ' cable branch.
                    If Первоначальная_База.DataGridView6.Item(DISTANCE, XXX).Value = "" Then
                        Кабель_информация.PictureBox1.Visible = False
                    Else
                        ' A file that is not a readable image clears and hides the picture.
                        Try
                            ' The previous image is released before a new one is loaded.
                            ReplacePicture(Кабель_информация.PictureBox1, Nothing)
                            ' The path is again put and the stored name joined with nothing in
                            ' between.
                            If System.IO.File.Exists(put + Первоначальная_База.DataGridView6.Item(DISTANCE, XXX).Value) = True Then
                                Кабель_информация.PictureBox1.Image = System.Drawing.Image.FromFile(put + Первоначальная_База.DataGridView6.Item(DISTANCE, XXX).Value)
                                Кабель_информация.PictureBox1.Visible = True
                            Else
                                Кабель_информация.PictureBox1.Image = Nothing
                                Кабель_информация.PictureBox1.Visible = False
                            End If
                        Catch ex As Exception
                            Кабель_информация.PictureBox1.Visible = False
                        End Try


                    End If
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, Кабель_информация.DataGridView1.RowCount - 1).Value = "ГОСТ"
                    Кабель_информация.DataGridView1.Item(1, Кабель_информация.DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(11, XXX).Value
                    Кабель_информация.DataGridView1.Rows.Add()
                    Кабель_информация.DataGridView1.Item(0, Кабель_информация.DataGridView1.RowCount - 1).Value = "Назначение"
                    Кабель_информация.DataGridView1.Item(1, Кабель_информация.DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(13, XXX).Value
                    ' Columns 14 and 15 hold parallel "^"-separated lists of extra attribute names
                    ' and values. Each pair becomes one appended row. For example, "A^B" with
                    ' "1^2" adds rows A|1 and B|2. An empty column 14 skips the block.
                    If Первоначальная_База.DataGridView6.Item(14, XXX).Value <> "" Then
                        ' If column 15 has fewer parts than column 14, indexing d raises an error
                        ' that is swallowed. The row just added keeps its label but gets no value,
                        ' and the remaining names are dropped. Extra parts in column 15 are
                        ' ignored.
                        Try
                            Dim s() As String = Первоначальная_База.DataGridView6.Item(14, XXX).Value.ToString.Split("^")
                            Dim d() As String = Первоначальная_База.DataGridView6.Item(15, XXX).Value.ToString.Split("^")
                            ' The loop is bounded by the name list only. A name with no matching
                            ' value throws before its value is written.
                            For XX As Integer = 0 To s.Length - 1
                                Кабель_информация.DataGridView1.Rows.Add()
                                Кабель_информация.DataGridView1.Item(0, Кабель_информация.DataGridView1.RowCount - 1).Value = s(XX)
                                Кабель_информация.DataGridView1.Item(1, Кабель_информация.DataGridView1.RowCount - 1).Value = d(XX)
                            Next
                        Catch ex As Exception

                        End Try
                    End If

                    ' Only the first matching position is shown, and later duplicates of the key
                    ' are skipped.
                    Exit For
                End If
            Next

            ' Any match adds at least nine rows, so an empty grid means the key was not found. The
            ' title is the only signal of that to the user.
            If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                Кабель_информация.Text = "Такой позиции нет в базе!!!"
            Else
                Кабель_информация.Text = "Информация"
            End If
        End If

        Кабель_информация.Show(Me)
        Кабель_информация.DataGridView1.CurrentCell = Nothing
        Кабель_информация.DataGridView1.ClearSelection()
    End Sub
End Class

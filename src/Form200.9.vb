Imports System.IO
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles clicks in the specification grid. Column 11 deletes a position after confirmation
    ''' and renumbers the rest. Column 10 fills the shared Кабель_информация window from the local
    ''' dataset and shows it. Each branch has its own Try, so a failure in one never runs into the
    ''' other.
    ''' </summary>
    Private Sub DataGridView30_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView30.CellClick
        Try
            If e.ColumnIndex = 11 Then
                Dim message1 As String
                ' A click on the header row gives RowIndex -1, so this read throws and the outer
                ' Catch ends the delete quietly. The + joins text only because column 0 holds the
                ' number as a string, which the CStr renumbering below keeps true.
                message1 = "Вы действительно хотите удалить позицию №" + DataGridView30.Item(0, e.RowIndex).Value + "???"
                Dim title As String
                Dim style5 As MsgBoxStyle
                Dim response5 As MsgBoxResult

                style5 = MsgBoxStyle.YesNoCancel
                title = "Сообщение"
                response5 = MsgBox(message1, style5 + MsgBoxStyle.Question + TopMostMsg, title)
                ' Only Yes goes on. YesNoCancel returns Cancel when the box is closed, so closing
                ' it also keeps the row.
                If response5 = MsgBoxResult.No Or
                    response5 = MsgBoxResult.Cancel Or response5 = MsgBoxResult.Abort Or response5 = MsgBoxResult.Ignore Then Exit Sub

                ' The row is removed before renumbering, so the numbers stay 1..N with no gaps.
                ' Example: deleting No. 2 of 1,2,3,4 leaves 1,2,3.
                DataGridView30.Rows.RemoveAt(e.RowIndex)
                Try
                    ' Every remaining row is renumbered from the top. If this throws partway, the
                    ' deletion stays and later rows keep their old numbers.
                    For i = 0 To DataGridView30.RowCount - 1
                        DataGridView30.Item(0, i).Value = CStr(i + 1)
                    Next
                Catch ex As Exception
                End Try
                Try
                    ' Random.Next(a, a) always returns a, so this always passes 2000. The height
                    ' on the next line is always 100.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try
        ' Runs after the delete branch even if that branch threw. Column 10 never equals 11, so at
        ' most one branch acts per click.
        Try
            ' Any exception in this branch that no inner Try catches goes to the outer Catch. The
            ' window is then not shown or refreshed, and may keep partly filled rows. A
            ' non-numeric mass at CDbl is one such case.
            If e.ColumnIndex = 10 Then
                ' Only the exact text "Кабель" in column 13 selects the cable table. Every other
                ' type is looked up in Каталог_для_КЛ.
                If DataGridView30.Item(13, e.RowIndex).Value = "Кабель" Then 'если тип дэйта "Кабель"
                    Кабель_информация.DataGridView1.Rows.Clear()
                    ' The rows below use fixed indexes 0..40. That relies on the grid being
                    ' cleared just above and on Exit For stopping after the first match.
                    For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                        ' The lookup key is the mark (column 1) plus a space plus the manufacturer
                        ' (column 4). Example: "A" and "B" give "A B". Column 1 of the
                        ' specification grid must be built the same way, or no row matches.
                        If DataGridView30.Item(1, e.RowIndex).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(4) Then 'марка выбранной позиции и завод-изготовитель с БД совпадают
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка кабеля"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(1)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование (спецификация)"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(2)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Наименование (объёмы работ)"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(3)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(4)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Номинальное напряжение, кВ"
                            Кабель_информация.DataGridView1.Item(1, 4).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(5)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Сечение жилы, мм²"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(6)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Материал жилы"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(7)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Конструкция жилы"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(8)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Диаметр жилы, мм"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(9)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 9).Value = "Сопротивление жилы постоянному току, Ом/км"
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(10)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Наружный диаметр кабеля, мм"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(11)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 11).Value = "Длительно допустимая температура жилы, С°"
                            Кабель_информация.DataGridView1.Item(1, 11).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(12)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 12).Value = "Сечение экрана, мм²"
                            Кабель_информация.DataGridView1.Item(1, 12).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(13)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 13).Value = "Материал экрана"
                            Кабель_информация.DataGridView1.Item(1, 13).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(14)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 14).Value = "Конструкция экрана"
                            Кабель_информация.DataGridView1.Item(1, 14).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(15)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 15).Value = "Толщина экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 15).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(16)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 16).Value = "Толщина внутреннего полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 16).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(17)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 17).Value = "Максимальная температура экрана, С°"
                            Кабель_информация.DataGridView1.Item(1, 17).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(18)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 18).Value = "Сечение жилы по МЭК 228, мм²"
                            Кабель_информация.DataGridView1.Item(1, 18).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(19)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 19).Value = "Ёмкость кабеля, мкФ/км"
                            Кабель_информация.DataGridView1.Item(1, 19).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(20)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 20).Value = "Толщина изоляции из СПЭ, мм"
                            Кабель_информация.DataGridView1.Item(1, 20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(21)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 21).Value = "Толщина наружного полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 21).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(22)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 22).Value = "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 22).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(23)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 23).Value = "Толщина электропроводящей водонабухающей ленты поверх экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 23).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(24)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 24).Value = "Толщина алюмополимерной герметизирующей ленты, мм"
                            Кабель_информация.DataGridView1.Item(1, 24).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(25)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 25).Value = "Удельное термическое сопротивление изоляции (СПЭ), К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 25).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(26)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 26).Value = "Удельное термическое сопротивление наружной полимерной оболочки, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 26).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(27)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 27).Value = "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 27).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(28)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 28).Value = "Макимально допустимая температура жилы кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 28).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(29)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 29).Value = "Макимально допустимая температура экрана кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 29).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(30)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 30).Value = "Количество трубок оптических волокон, шт."
                            Кабель_информация.DataGridView1.Item(1, 30).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(31)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 31).Value = "Объемная удельная теплоемкость водонаб. слоя, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 31).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(32)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 32).Value = "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 32).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(33)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 33).Value = "Коэффициент диэлектрических потерь для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 33).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(34)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 34).Value = "Относительная диэлектричская проницаемость для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 34).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(35)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 35).Value = "Наличие металлической ленты поверх проволок экрана"
                            Кабель_информация.DataGridView1.Item(1, 35).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(36)

                            ' An empty file name hides the picture box, but the earlier image
                            ' stays assigned to it. The picture is handled in the middle of the
                            ' row list, so a failure in its Try does not stop rows 36..40 from
                            ' being added.
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(37) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                Try
                                    ' put1 is joined to the stored name by plain concatenation, so
                                    ' the separator must come from put1 or from the stored name.
                                    ' Image.FromFile keeps the file open while the image is in
                                    ' use.
                                    If IO.File.Exists(put1 + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(37)) Then
                                        Кабель_информация.PictureBox1.Image = Image.FromFile(put1 + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(37))
                                        Кабель_информация.PictureBox1.Visible = True
                                    Else
                                        Кабель_информация.PictureBox1.Image = Nothing
                                        Кабель_информация.PictureBox1.Visible = False
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 36).Value = "Масса кабеля, кг/км"
                            Кабель_информация.DataGridView1.Item(1, 36).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(38)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 37).Value = "Минимальный радиус изгиба кабеля, см"
                            Кабель_информация.DataGridView1.Item(1, 37).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(39)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 38).Value = "Допустимое усилие тяжения, кн"
                            Кабель_информация.DataGridView1.Item(1, 38).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(40)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 39).Value = "Количество жил, шт."
                            Кабель_информация.DataGridView1.Item(1, 39).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(42)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 40).Value = "ГОСТ"
                            Кабель_информация.DataGridView1.Item(1, 40).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(43)

                            ' Only the first matching row is shown. A second match would add rows
                            ' at indexes that are already taken.
                            Exit For
                        End If
                    Next

                    ' An empty grid means no row matched. The window is still shown, with this
                    ' title instead of the data.
                    If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                        Кабель_информация.Text = "Такого кабеля нет в базе!!!"
                    Else
                        Кабель_информация.Text = "Информация"
                    End If

                Else
                    Кабель_информация.DataGridView1.Rows.Clear()

                    ' Catalogue items are matched the same way, but the manufacturer comes from
                    ' column 9.
                    For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 'перебираем строки таблицы КЛ с БД
                        If DataGridView30.Item(1, e.RowIndex).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then 'марка выбранной позиции и завод-изготовитель с БД совпадают

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка позиции"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Категория"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Тип"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Масса, кг"
                            ' Mass is stored divided down here: 2500 becomes 2.500, with the
                            ' decimal separator taken from the current culture. Text that is not a
                            ' number makes CDbl throw outside any inner Try.
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5) = "" Then
                                Кабель_информация.DataGridView1.Item(1, 4).Value = ""
                            Else
                                Кабель_информация.DataGridView1.Item(1, 4).Value = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000, "0.000")
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Объём, м³"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(6)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Размеры"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = ""
                            ' The category is read back from grid row 2, which was just filled,
                            ' not from the table. Moving that row breaks the check. Plates and
                            ' trays need exactly three "^"-separated parts in column 7. Example:
                            ' "2000^500^100" becomes "2000 , 500 , 100". Any other count leaves
                            ' the "Размеры" row empty.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Плита" Or Кабель_информация.DataGridView1.Item(1, 2).Value = "Лоток" Then
                                Try
                                    Dim str() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^")
                                    If str.Length = 3 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Длина, Ширина, Высота, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = str(0) + " , " + str(1) + " , " + str(2)
                                    End If
                                Catch ex As Exception

                                End Try

                            End If
                            ' Pipes need exactly two "^"-separated parts: diameter and wall
                            ' thickness. Any other count leaves the "Размеры" row empty.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Труба" Then
                                Try
                                    Dim str() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^")
                                    If str.Length = 2 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Диаметр, Толщина стенки, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = str(0) + " , " + str(1)
                                    End If
                                Catch ex As Exception

                                End Try

                            End If

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Еденица измерения"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)

                            ' Same picture rule as for cables, with the file name taken from
                            ' column 10.
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                Try
                                    If IO.File.Exists(put1 + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10)) Then
                                        Кабель_информация.PictureBox1.Image = Image.FromFile(put1 + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10))
                                        Кабель_информация.PictureBox1.Visible = True
                                    Else
                                        Кабель_информация.PictureBox1.Image = Nothing
                                        Кабель_информация.PictureBox1.Visible = False
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 9).Value = "ГОСТ"
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Назначение"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(13)

                            ' Extra properties come as names in column 14 and values in column 15,
                            ' both "^"-separated and paired by index. Example: "P^Q" and "1^2"
                            ' give rows 11 P=1 and 12 Q=2.
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(14) <> "" Then
                                Try
                                    Dim str() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(14).ToString.Split("^")
                                    Dim str2() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(15).ToString.Split("^")
                                    ' Row 11 + j assumes exactly 11 fixed rows (0..10) above. If
                                    ' column 15 has fewer parts, the unpaired row is left with an
                                    ' empty value and the loop stops. Extra values are ignored.
                                    For j = 0 To str.Length - 1
                                        Кабель_информация.DataGridView1.Rows.Add()
                                        Кабель_информация.DataGridView1.Item(0, 11 + j).Value = str(j)
                                        Кабель_информация.DataGridView1.Item(1, 11 + j).Value = str2(j)
                                    Next
                                Catch ex As Exception

                                End Try
                            End If

                            ' First match only, as in the cable branch.
                            Exit For
                        End If
                    Next

                    ' No match leaves the grid empty, and the title reports it.
                    If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                        Кабель_информация.Text = "Такой позиции нет в базе!!!"
                    Else
                        Кабель_информация.Text = "Информация"
                    End If


                End If

                ' Reached only when filling threw nothing outside the inner Try blocks. A
                ' minimized window is only restored. Otherwise it is shown with this form as
                ' owner.
                Try
                    If Кабель_информация.WindowState = FormWindowState.Minimized Then
                        Кабель_информация.WindowState = FormWindowState.Normal
                    Else
                        Кабель_информация.Show(Me)

                    End If
                Catch ex As Exception

                End Try
                Кабель_информация.DataGridView1.CurrentCell = Nothing
                Кабель_информация.DataGridView1.ClearSelection()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

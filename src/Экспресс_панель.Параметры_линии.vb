' Works out and displays summary figures for the cable line currently chosen on the express panel.
' It validates the selection and the active drawing, then walks the rows of DataGridView2 for each
' line name. Along the way it sums plan and installed lengths, counts joints and closed crossings,
' and groups pipe lengths by their callout text. It also tracks the plan extents of the counted
' rows, and cleans near-duplicate vertices out of cable polylines and multilines. The totals fill
' the Параметры_линии table and the view zooms to the extents. A second grid lists warnings, and
' unbound pipes are selected or highlighted in the CAD document.
Partial Public Class Экспресс_панель
  Inherits System.Windows.Forms.Form

  Private Sub ToolStripMenuItem75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem75.Click
    'Подсчет длины линии:-----------------------------------------------------------------------------------------------------------------
    'trVINOSKA=выноска трассы, trDLINA=длина текста выноски, trDOROGA= длина дорожного покрытия, trHANDLE=хендлы выделенных труб
    trVINOSKA = ""
    ' The four tr* string fields are cleared on every run so that a previous line's callouts,
    ' lengths, road lengths or handles cannot leak in; they are read again after the per-line
    ' loop, both in the fallback branch and when warnings are listed.
    trDLINA = ""
    trDOROGA = ""
    trHANDLE = ""
    ' tr_nomer, tr_prov and tr_dlin are 0/1 flags that are only raised inside the row loop and
    ' only read at the end, where each raised flag adds one warning row to
    ' Параметры_линии.DataGridView2.
    Dim tr_nomer As Integer = 0 'признак пропущенных номеров точек (-//-)
    Dim tr_prov As Integer = 0 'признак труб без выноски
    Dim tr_dlin As Integer = 0 'признак нечитаемой фактической длины
    ' An empty Namelinii means nothing is chosen; the jump to 222 still closes the progress form
    ' Form4.
    If Namelinii = "" Then
      MsgBox("Выберите линию из списка!!!", vbInformation + vbSystemModal, "Сообщение")
      GoTo 222
    End If
    ' The summary covers exactly one complete line: more than one selected line (linii > 1) or any
    ' entry but the first in ToolStripComboBox6 rejects the run.
    If linii > 1 Or ToolStripComboBox6.SelectedIndex <> 0 Then
      MsgBox("Только для одной полной линии!!!", vbCritical + vbSystemModal, "Ошибка")
      GoTo 222
    End If

    ' The document name is captured before FunCAD so that a switch of active drawing during that
    ' call can be detected just below.
    Dim imyaChertezha As String = Кабель_основная.Activdoc.Name

    ' FunCAD reports through jik; a value of 1 jumps to 111, which is past the Form4.Close at 222,
    ' so nothing is shown or closed on that path.
    Dim jik As Integer = 0
    Кабель_основная.FunCAD(jik, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
    If jik = 1 Then GoTo 111
    ' If the active drawing changed, the panel's line selection belongs to another document, so
    ' the caption, the three combo boxes and both line names are reset and the user is asked to
    ' choose again.
    If Кабель_основная.Activdoc.Name <> imyaChertezha Then
      ToolStripSplitButton2.Text = "Выберите линию!"
      Try
        ' Width depends on caption length: "Выберите линию!" has 15 characters, which is not over
        ' 21, so the panel becomes 700 wide.
        If ToolStripSplitButton2.Text.Length > 21 Then
          Me.Size = New System.Drawing.Size(800, 30)
        Else
          Me.Size = New System.Drawing.Size(700, 30)
        End If
      Catch
      End Try

      ToolStripComboBox1.Items.Clear()
      ToolStripComboBox2.Items.Clear()
      ToolStripComboBox4.Items.Clear()
      Namelinii = ""
      NameliniiV = ""
      MsgBox("Выберите линию из списка!!!", vbInformation + vbSystemModal, "Сообщение")
      GoTo 222
    End If

    ' With tr_voda = 1, only rows whose point number in column 3 lies in the half-open range [OT,
    ' DO1) are counted, and "-//-" rows are skipped; with any other value every row passes to the
    ' diameter filter.
    Dim tr_voda As Integer = 0 'признак суммирования подходов к объекту
    Dim OT As Integer = 0
    Dim DO1 As Integer = 0

    Dim mname As String = "Вы уверены, что хотите ОПРЕДЕЛИТЬ параметры линии???"
    Dim mtype As MsgBoxStyle = MsgBoxStyle.YesNoCancel
    Dim mTitle As String = "Сообщение"
    Dim Result As MsgBoxResult
    ' The confirmation uses a Yes/No/Cancel box combined with TopMostMsg so it stays above the CAD
    ' window.
    Result = MsgBox(mname, mtype + vbQuestion + TopMostMsg, mTitle)
    ' Only Yes continues; every other listed answer ends at 222, which closes Form4.
    If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then GoTo 222
    Кабель_основная.FunActiv()
    ' winz becomes 1 once a line has produced data and gates the whole results table below.
    Dim winz As Integer = 0
    ' oknoG receives the lower-left and oknoD the upper-right corner of the zoom window; index 2
    ' stays 0.
    Dim oknoD(2) As Double
    Dim oknoG(2) As Double
    ' minX and minY start high as the running X and Y minimum. maxX and maxY start low as the running
    ' X and Y maximum.
    Dim minX As Double = 1000000000
    Dim maxX As Double = -100000000
    Dim minY As Double = 1000000000
    Dim maxY As Double = -100000000
    ' sumzaniatieG accumulates plan length from column 8; sumzaniatieINN accumulates installed
    ' length from column 9, or from column 8 when column 9 is blank.
    Dim sumzaniatieG As Double = 0
    Dim sumzaniatieINN As Double = 0
    Dim sumINN As Double = 0
    Dim sumFACT As Double = 0
    Dim dlinaTrub As Double = 0
    ' Gnoy counts "ГНБ" rows and GnoySumm sums their lengths. GnoyLOk counts "Муфта" rows, which
    ' are split into transposition (sumFACT) and connecting (sumINN). Gnoyshka sums road-surface
    ' lengths.
    Dim Gnoy As Double = 0
    Dim GnoyLOk As Double = 0
    Dim GnoySumm As Double = 0
    Dim Gnoyshka As Double = 0
    ' GnoySostav keeps one name/length pair per closed crossing, indexed by the crossing's order
    ' of appearance, so at most 301 crossings can be listed.
    Dim GnoySostav(300, 1) As String
    ' truby is a grouping table: column 0 is the pipe callout text, column 1 the summed length and
    ' column 2 the number of pieces; trubySumm is the number of filled rows.
    Dim truby(1000, 2) As Object
    Dim trubySumm As Integer = 0
    ' Namelinii may hold several names joined by "^"; each is processed in turn and all totals
    ' keep accumulating across them.
    Dim lineiks() As String = Namelinii.Split("^")
    ' Srav_strokaD collects the column-2 numbers of repeated sections, each wrapped in spaces, so
    ' that a Contains check on " n " matches whole numbers only.
    Dim Srav_strokaD As String = ""
    Try
      For i As Integer = 0 To lineiks.Length - 1
        Dim Srav_strokaN As String = ""
        ' n1 is reset for each line name and set to 1 as soon as one of its rows is counted, which
        ' chooses between the grid-based result and the fallback from the tr* strings.
        Dim n1 As Integer = 0
        Try
          ' MASSIVtab is called for the current line name and any exception it raises is ignored;
          ' the passes below read DataGridView2 straight after this call.
          MASSIVtab(lineiks(i), 1)
        Catch ex As Exception
        End Try
        '1111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111
        Try
          ' Pass 1 looks for sections with the same point number in column 3 as a later row. The
          ' outer loop stops one row early because the inner loop starts at i1 + 1. For example,
          ' rows with column 3 = 7 at positions 2 and 5 add " <column 2 of row 2> " once.
          For i1 As Integer = 0 To DataGridView2.RowCount - 2 'Обработка 1-Одинаковые линии
            If ToolStripComboBox4.SelectedIndex <= 0 Then
              ' The Contains test keeps a section number from being recorded twice when it repeats
              ' more than once.
              If Srav_strokaD.Contains(" " + DataGridView2.Item(2, i1).Value + " ") = False Then
                For i2 As Integer = i1 + 1 To DataGridView2.RowCount - 1
                  If DataGridView2.Item(3, i1).Value = DataGridView2.Item(3, i2).Value Then 'номер точки , с ΔP из ΔS
                    Srav_strokaD = Srav_strokaD + " " + DataGridView2.Item(2, i1).Value + " "
                    Exit For
                  End If
                Next i2
              End If
            Else
              ' When a specific diameter is chosen in ToolStripComboBox4, a row takes part only if
              ' one of its "^"-separated column-18 entries has that diameter before its "*". For
              ' example, "110*2^160*1" matches a choice of "160".
              For i01 As Integer = 0 To DataGridView2.Item(18, i1).Value.ToString.Split("^").Length - 1 'Обработка 1-Одинаковые линии
                If DataGridView2.Item(18, i1).Value.ToString.Split("^")(i01).Split("*")(0) = ToolStripComboBox4.Text Then
                  If Srav_strokaD.Contains(" " + DataGridView2.Item(2, i1).Value + " ") = False Then
                    For i2 As Integer = i1 + 1 To DataGridView2.RowCount - 1
                      If DataGridView2.Item(3, i1).Value = DataGridView2.Item(3, i2).Value Then 'номер точки , с ΔP из ΔS
                        Srav_strokaD = Srav_strokaD + " " + DataGridView2.Item(2, i1).Value + " "
                        Exit For
                      End If
                    Next i2
                  End If
                  ' Exit For leaves the entry scan after the first matching diameter, so a row is
                  ' checked for repeats at most once.
                  Exit For
                End If
              Next i01
            End If
          Next i1
        Catch ex As Exception
        End Try
        '2222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222
        If DataGridView2.RowCount <> 0 Then
          ' Pass 2 visits every row, stepping the progress bar once per row, and decides through
          ' poka whether the row enters the totals.
          For i1 As Integer = 0 To DataGridView2.RowCount - 1
            Form4.ProgressBar1.PerformStep()
            Dim poka As Integer = 0
            '333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333333
            If tr_voda = 1 Then 'Если суммируем ли подходы к объекту при "построении д.п."
              If DataGridView2.Item(2, i1).Value <> "-//-" Then 'Пропускаем -//-
                If OT <= DataGridView2.Item(3, i1).Value And DO1 > DataGridView2.Item(3, i1).Value Then 'внесение Δ в такт №
                  ' With no diameters listed, or the first entry selected, every row passes the
                  ' diameter test; otherwise the same column-18 "diameter*…" match used in pass 1
                  ' is required.
                  If ToolStripComboBox4.Items.Count = 0 Then 'если не установлены диаметры так вносим в такт
                    poka = 1 'Δx внесения в такт
                  Else 'если установлены диаметры
                    If ToolStripComboBox4.SelectedIndex <= 0 Then 'если диаметры обычные
                      poka = 1 'Δx внесения в такт
                    Else 'а если диаметры двойные
                      For i01 As Integer = 0 To DataGridView2.Item(18, i1).Value.ToString.Split("^").Length - 1 'Обработка 1-Одинаковые линии
                        If DataGridView2.Item(18, i1).Value.ToString.Split("^")(i01).Split("*")(0) = ToolStripComboBox4.Text Then
                          poka = 1 'Δx внесения в такт
                          Exit For
                        End If
                      Next i01
                    End If
                  End If
                End If
              End If
            Else 'Если не суммируем ли подходы к объекту при "построении д.п."
              ' The same diameter test as above, applied without the point-number range.
              If ToolStripComboBox4.Items.Count = 0 Then 'если не установлены диаметры так вносим в такт
                poka = 1 'Δx внесения в такт
              Else 'если установлены диаметры
                If ToolStripComboBox4.SelectedIndex <= 0 Then 'если диаметры обычные
                  poka = 1 'Δx внесения в такт
                Else 'а если диаметры двойные
                  For i01 As Integer = 0 To DataGridView2.Item(18, i1).Value.ToString.Split("^").Length - 1 'Обработка 1-Одинаковые линии
                    If DataGridView2.Item(18, i1).Value.ToString.Split("^")(i01).Split("*")(0) = ToolStripComboBox4.Text Then
                      poka = 1 'Δx внесения в такт
                      Exit For
                    End If
                  Next i01
                End If
              End If
            End If
            '444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444444
            If poka = 1 Then
              ' Rows that are neither cable polylines nor cable multilines are point-like objects
              ' (crossings, joints, pipe sections); they contribute a single coordinate from
              ' column 12 to the extents.
              If DataGridView2.Item(6, i1).Value <> "Кабельная полилиния" And DataGridView2.Item(6, i1).Value <> "Кабельная мультилиния" Then 'суммировать не полилинии
                ' A "-//-" row is still summed; it only raises tr_nomer so the user is told to
                ' check point numbers.
                If DataGridView2.Item(2, i1).Value = "-//-" Then 'Пропускаем -//-
                  tr_nomer = 1
                End If
                Dim tochka As Object = Nothing
                tochka = DataGridView2.Item(12, i1).Value
                ' Column 12 holds a coordinate array read late-bound: index 0 is X and index 1 is
                ' Y.
                If tochka(0) > maxX Then
                  maxX = tochka(0) 'Получение граничных координат (X max)
                End If
                If tochka(0) < minX Then
                  minX = tochka(0) 'Получение граничных координат (X min)
                End If
                If tochka(1) > maxY Then
                  maxY = tochka(1) 'Получение граничных координат (Y max)
                End If
                If tochka(1) < minY Then
                  minY = tochka(1) 'Получение граничных координат (Y min)
                End If
                sumzaniatieG = sumzaniatieG + DataGridView2.Item(8, i1).Value 'Суммируем протяженность по плану
                ' Gnoy is incremented before the length branch below, so Gnoy - 1 is this
                ' crossing's own slot in GnoySostav.
                If DataGridView2.Item(6, i1).Value = "ГНБ" Then
                  Gnoy = Gnoy + 1 'Получение количества пмтюрингов
                End If
                If DataGridView2.Item(6, i1).Value = "Муфта" Then
                  GnoyLOk = GnoyLOk + 1 'Получение количества муфт
                  ' Column 15 set to True marks a transposition joint; any other value counts as a
                  ' connecting joint. Item 5 of the table shows their sum.
                  If DataGridView2.Item(15, i1).Value = True Then 'Получение количества транспозиционных муфт
                    sumFACT = sumFACT + 1
                  Else
                    sumINN = sumINN + 1
                  End If
                End If
                If DataGridView2.Item(9, i1).Value <> "" And DataGridView2.Item(9, i1).Value <> Nothing Then 'Суммируем общую фактическую длинну (если указана инж. длина)
                  Try
                    ' The dot is replaced by a comma before the implicit conversion to Double, so
                    ' "12.5" is read as 12,5 where the current culture uses a comma decimal
                    ' separator. A value that still fails to convert raises tr_dlin and is left
                    ' out.
                    sumzaniatieINN = sumzaniatieINN + DataGridView2.Item(9, i1).Value.ToString.Replace(".", ",")
                    If DataGridView2.Item(6, i1).Value = "ГНБ" Then
                      GnoySostav(Gnoy - 1, 0) = DataGridView2.Item(14, i1).Value
                      GnoySostav(Gnoy - 1, 1) = DataGridView2.Item(9, i1).Value
                      GnoySumm = GnoySumm + DataGridView2.Item(9, i1).Value.ToString.Replace(".", ",")
                    End If
                  Catch ex As Exception
                    tr_dlin = 1
                  End Try
                Else 'Суммируем общую фактическую длинну (если указана плановая длина и фактическая равна плановой)
                  ' With no installed length, the plan length in column 8 is taken as installed,
                  ' so a blank column 9 never leaves a gap in the total.
                  sumzaniatieINN = sumzaniatieINN + DataGridView2.Item(8, i1).Value
                  If DataGridView2.Item(6, i1).Value = "ГНБ" Then
                    GnoySostav(Gnoy - 1, 0) = DataGridView2.Item(14, i1).Value
                    GnoySostav(Gnoy - 1, 1) = DataGridView2.Item(8, i1).Value
                    GnoySumm = GnoySumm + DataGridView2.Item(8, i1).Value
                  End If
                End If
                Try
                  ' The four lists are parallel and matched by index gf: column 24 holds nominal
                  ' pipe lengths, column 25 actual lengths, the Tag of column 27 the pipe callouts
                  ' and the Tag of column 26 the road-surface lengths, all separated by ";".
                  Dim Drlinn() As String = DataGridView2.Item(24, i1).Value.ToString.Split(";") 'строковое значение длин (если двойная от диаметров)
                  Dim Drlif() As String = DataGridView2.Item(25, i1).Value.ToString.Split(";")
                  Dim Gtru() As String = DataGridView2.Item(27, i1).Tag.ToString.Split(";")
                  Dim Gdore() As String = DataGridView2.Item(26, i1).Tag.ToString.Split(";")
                  Dim Dru As Integer = Drlinn.Length
                  ' Each gf is one pipe piece of this section; its length goes both into dlinaTrub
                  ' and into the group in truby keyed by its callout.
                  For gf As Integer = 0 To Dru 'Проходим по длинам труб для каждого ПИКЕТа участка
                    Dim zapx As Double = 0
                    ' A non-empty actual length wins over the nominal one; zapx keeps the chosen
                    ' value for the grouping below.
                    If Drlif(gf) <> "" Then 'Проверяем наличик фактической длины в ментах
                      dlinaTrub = dlinaTrub + Drlif(gf)
                      zapx = Drlif(gf)
                    Else
                      dlinaTrub = dlinaTrub + Drlinn(gf)
                      zapx = Drlinn(gf)
                    End If
                    Try
                      ' Road-surface values are added one by one, and an item that fails to
                      ' convert is skipped without affecting the rest.
                      GnoyShka = GnoyShka + Gdore(gf) 'Проверяем наличик дорожного покрытия
                    Catch ex As Exception
                    End Try
                    Try
                      ' An empty callout means the pipe is not bound to a label and raises
                      ' tr_prov.
                      If Gtru(gf) = "" Then 'Проверяем наличие выноски трубы (нужно для проверки привязки всех труб)
                        tr_prov = 1
                      End If
                      ' Grouping by callout text works like this: pieces "A" 2 m, "B" 3 m, "A" 4 m
                      ' give rows A = 6 m / 2 pcs and B = 3 m / 1 pc.
                      If trubySumm = 0 Then 'Подсчитываем количество труб,диаметров труб и суммарной длинны
                        truby(trubySumm, 0) = Gtru(gf)
                        truby(trubySumm, 1) = zapx
                        truby(trubySumm, 2) = 1
                        trubySumm = trubySumm + 1
                      Else
                        Dim mtruby As Integer = 0
                        For is1 As Integer = 0 To trubySumm - 1
                          ' The scan does not stop at the first match, but each callout is
                          ' inserted only when mtruby is still 0, so a callout occupies a single
                          ' row.
                          If truby(is1, 0) = Gtru(gf) Then
                            truby(is1, 1) = truby(is1, 1) + zapx
                            truby(is1, 2) = truby(is1, 2) + 1
                            mtruby = 1
                          End If
                        Next is1
                        If mtruby = 0 Then
                          truby(trubySumm, 0) = Gtru(gf)
                          truby(trubySumm, 1) = zapx
                          truby(trubySumm, 2) = 1
                          trubySumm = trubySumm + 1
                        End If
                      End If
                    Catch ex As Exception
                    End Try
                  Next gf
                Catch ex As Exception
                End Try
                ' Marks that this line produced at least one counted row.
                n1 = 1
              Else 'Суммируем полилинии-мультилинии
                If DataGridView2.Item(2, i1).Value = "-//-" Then 'Пропускаем -//-
                  tr_nomer = 1
                End If
                If DataGridView2.Item(6, i1).Value = "Кабельная полилиния" Then
                  Try
                    ' Column 0 holds the entity handle; the object is reached late-bound through
                    ' HandleToObject.
                    Dim napoka As Object = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, i1).Value) 'объект трубы
                    Dim Count As Double() = napoka.Coordinates 'получаем координаты 1-ой,порядковый номер и количество вершин
                    Dim poku As Integer = 0 'текущее значение в последовательности
                    Dim countNew(50000) As Double
                    ' Polyline coordinates are flat X,Y pairs. A vertex is kept only if it differs
                    ' by more than 0.05 in X or Y from the last kept vertex. For example,
                    ' (0,0),(0.03,0.02),(5,0) becomes (0,0),(5,0).
                    For ii As Integer = 0 To Count.Length - 1 Step 2
                      If ii = 0 Then
                        countNew(poku) = Count(ii)
                        poku = poku + 1
                        countNew(poku) = Count(ii + 1)
                        poku = poku + 1
                      Else
                        If Math.Abs(countNew(poku - 2) - Count(ii)) > 0.05 Or Math.Abs(countNew(poku - 1) - Count(ii + 1)) > 0.05 Then
                          countNew(poku) = Count(ii)
                          poku = poku + 1
                          countNew(poku) = Count(ii + 1)
                          poku = poku + 1
                        End If
                      End If
                    Next ii
                    ' countNew has 50001 slots; ReDim Preserve trims the copy to the poku values
                    ' actually written before they are assigned back and the entity is redrawn
                    ' with Update.
                    Dim rezcountNew As Double() = countNew
                    ReDim Preserve rezcountNew(poku - 1)
                    napoka.Coordinates = rezcountNew
                    napoka.Update()
                  Catch ex As Exception
                  End Try
                End If
                If DataGridView2.Item(6, i1).Value = "Кабельная мультилиния" Then
                  Try
                    Dim napoka As Object = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, i1).Value) 'объект трубы
                    Dim Count As Double() = napoka.Coordinates 'получаем координаты 1-ой,порядковый номер и количество вершин
                    Dim poku As Integer = 0 'текущее значение в последовательности
                    Dim countNew(50000) As Double
                    ' Multiline coordinates are X,Y,Z triples, so the step is 3 and the comparison
                    ' looks back 3 and 2 slots; the kept Z is written as 0 whatever its source
                    ' value.
                    For ii As Integer = 0 To Count.Length - 1 Step 3
                      If ii = 0 Then
                        countNew(poku) = Count(ii)
                        poku = poku + 1
                        countNew(poku) = Count(ii + 1)
                        poku = poku + 1
                        countNew(poku) = 0
                        poku = poku + 1
                      Else
                        If Math.Abs(countNew(poku - 3) - Count(ii)) > 0.05 Or Math.Abs(countNew(poku - 2) - Count(ii + 1)) > 0.05 Then
                          countNew(poku) = Count(ii)
                          poku = poku + 1
                          countNew(poku) = Count(ii + 1)
                          poku = poku + 1
                          countNew(poku) = 0
                          poku = poku + 1
                        End If
                      End If
                    Next ii
                    Dim rezcountNew As Double() = countNew
                    ReDim Preserve rezcountNew(poku - 1)
                    napoka.Coordinates = rezcountNew
                    napoka.Update()
                  Catch ex As Exception
                  End Try
                End If
                ' Polyline and multiline rows supply two points, column 12 and column 13, and both
                ' widen the extents.
                Dim oknoG1(2) As Double
                Dim oknoG11(2) As Double
                oknoG1 = DataGridView2.Item(12, i1).Value
                oknoG11 = DataGridView2.Item(13, i1).Value
                If oknoG1(0) > maxX Then
                  maxX = oknoG1(0) 'Получение граничных координат (X max)
                End If
                If oknoG1(0) < minX Then
                  minX = oknoG1(0) 'Получение граничных координат (X min)
                End If
                If oknoG1(1) > maxY Then
                  maxY = oknoG1(1) 'Получение граничных координат (Y max)
                End If
                If oknoG1(1) < minY Then
                  minY = oknoG1(1) 'Получение граничных координат (Y min)
                End If

                If oknoG11(0) > maxX Then
                  maxX = oknoG11(0) 'Получение граничных координат (X max)
                End If
                If oknoG11(0) < minX Then
                  minX = oknoG11(0) 'Получение граничных координат (X min)
                End If
                If oknoG11(1) > maxY Then
                  maxY = oknoG11(1) 'Получение граничных координат (Y max)
                End If
                If oknoG11(1) < minY Then
                  minY = oknoG11(1) 'Получение граничных координат (Y min)
                End If

                sumzaniatieG = sumzaniatieG + DataGridView2.Item(8, i1).Value 'Суммируем протяженность по плану
                ' Same installed-length rule as for point objects. Unlike them, these rows never
                ' feed the closed-crossing list, even if their type were "ГНБ".
                If DataGridView2.Item(9, i1).Value <> "" And DataGridView2.Item(9, i1).Value <> Nothing Then 'Суммируем общую фактическую длинну (если указана инж. длина)
                  Try
                    sumzaniatieINN = sumzaniatieINN + DataGridView2.Item(9, i1).Value.ToString.Replace(".", ",")
                  Catch ex As Exception
                    tr_dlin = 1
                  End Try
                Else 'Суммируем общую фактическую длинну (если указана плановая длина и фактическая равна плановой)
                  sumzaniatieINN = sumzaniatieINN + DataGridView2.Item(8, i1).Value
                End If

                Try
                  ' Pipe pieces attached to the polyline section are grouped exactly as for point
                  ' objects.
                  Dim Drlinn() As String = DataGridView2.Item(24, i1).Value.ToString.Split(";") 'строковое значение длин (если двойная от диаметров)
                  Dim Drlif() As String = DataGridView2.Item(25, i1).Value.ToString.Split(";")
                  Dim Gtru() As String = DataGridView2.Item(27, i1).Tag.ToString.Split(";")
                  Dim Gdore() As String = DataGridView2.Item(26, i1).Tag.ToString.Split(";")
                  Dim Dru As Integer = Drlinn.Length
                  For gf As Integer = 0 To Dru 'Проходим по длинам труб для каждого ПИКЕТа участка
                    Dim zapx As Double = 0
                    If Drlif(gf) <> "" Then 'Проверяем наличик фактической длины в ментах
                      dlinaTrub = dlinaTrub + Drlif(gf)
                      zapx = Drlif(gf)
                    Else
                      dlinaTrub = dlinaTrub + Drlinn(gf)
                      zapx = Drlinn(gf)
                    End If
                    Try
                      GnoyShka = GnoyShka + Gdore(gf) 'Проверяем наличик дорожного покрытия
                    Catch ex As Exception
                    End Try
                    If Gtru(gf) = "" Then 'Проверяем наличие выноски трубы (нужно для проверки привязки всех труб)
                      tr_prov = 1
                    End If
                    Try
                      If trubySumm = 0 Then 'Подсчитываем количество труб,диаметров труб и суммарной длинны
                        truby(trubySumm, 0) = Gtru(gf)
                        truby(trubySumm, 1) = zapx
                        truby(trubySumm, 2) = 1
                        trubySumm = trubySumm + 1
                      Else
                        Dim mtruby As Integer = 0
                        For is1 As Integer = 0 To trubySumm - 1
                          If truby(is1, 0) = Gtru(gf) Then
                            truby(is1, 1) = truby(is1, 1) + zapx
                            truby(is1, 2) = truby(is1, 2) + 1
                            mtruby = 1
                          End If
                        Next is1
                        If mtruby = 0 Then
                          truby(trubySumm, 0) = Gtru(gf)
                          truby(trubySumm, 1) = zapx
                          truby(trubySumm, 2) = 1
                          trubySumm = trubySumm + 1
                        End If
                      End If
                    Catch ex As Exception
                    End Try
                  Next gf
                Catch ex As Exception
                End Try
                n1 = 1
              End If
            End If
            '555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555555
          Next i1
        End If
        '6666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666666
        If n1 = 0 Then 'отладка на случай, если не будет выделено выноски Или линия содержит пустые точки
          Try
            Form4.Close()
          Catch ex As Exception
          End Try
          If trVINOSKA = "" Then
            MsgBox("НЕ обнаружена линия: " + lineiks(i), vbInformation + vbSystemModal, "Сообщение")
            GoTo 45
          End If
          Try
            ' Fallback source: trDLINA, trVINOSKA and trDOROGA are parallel ";"-separated lists of
            ' length, callout and road length, grouped into truby by the same rule as the grid
            ' rows.
            Dim trDLINA1() As String = trDLINA.Split(";")
            Dim trVINOSK() As String = trVINOSKA.Split(";")
            Dim trDORO() As String = trDOROGA.Split(";")
            Dim nert As Integer = trDLINA1.Length
            For gf As Integer = 0 To nert
              dlinaTrub = dlinaTrub + trDLINA1(gf)
              Try
                GnoyShka = GnoyShka + trDORO(gf) 'Проверяем наличик дорожного покрытия
              Catch ex As Exception
              End Try
              If trubySumm = 0 Then
                truby(trubySumm, 0) = trVINOSK(gf)
                truby(trubySumm, 1) = CDbl(trDLINA1(gf))
                truby(trubySumm, 2) = 1
                trubySumm = trubySumm + 1
              Else
                Dim mtruby As Integer = 0
                For is1 As Integer = 0 To trubySumm - 1
                  If truby(is1, 0) = trVINOSK(gf) Then
                    truby(is1, 1) = truby(is1, 1) + CDbl(trDLINA1(gf))
                    truby(is1, 2) = truby(is1, 2) + 1
                    mtruby = 1
                  End If
                Next is1
                If mtruby = 0 Then
                  truby(trubySumm, 0) = trVINOSK(gf)
                  truby(trubySumm, 1) = CDbl(trDLINA1(gf))
                  truby(trubySumm, 2) = 1
                  trubySumm = trubySumm + 1
                End If
              End If
            Next gf
          Catch
          End Try
          ' winz is set here even though no extents were gathered, so the table still appears with
          ' the pipe totals from the fallback lists.
          winz = 1 'разрешение выведения окна вывода данных
        Else
          winz = 1
          ' When the extents have width or height they form the zoom window as they are. When
          ' every counted point coincides, a 60×60 square is centred on it; for example, a single
          ' point (100,200) zooms to (70,170)-(130,230).
          If minX <> maxX Or minY <> maxY Then
            oknoG(0) = minX
            oknoG(1) = minY
            oknoD(0) = maxX
            oknoD(1) = maxY
          Else
            oknoG(0) = minX - 30
            oknoG(1) = minY - 30
            oknoD(0) = oknoG(0) + 60
            oknoD(1) = oknoG(1) + 60
          End If
          Try
            Кабель_основная.Activdoc.Application.ZoomWindow(oknoG, oknoD)
          Catch ex As Exception
          End Try

        End If
45:
      Next i
    Catch ex As Exception
    End Try

    ' The results table is rebuilt from scratch (RowCount = 0), and every value is formatted with
    ' the Первоначальная.OKRUGLENIE pattern. Its title uses only the first line name.
    If winz = 1 Then 'Вывод линий в Датагрид
      Параметры_линии.Show()
      Параметры_линии.Text = "Параметры линии: " + lineiks(0) 'Заголовок окна
      Параметры_линии.DataGridView1.RowCount = 0
      Параметры_линии.DataGridView1.Rows.Add()
      Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "1. Длина линии по плану:"
      Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = Format(sumzaniatieG, Первоначальная.OKRUGLENIE)
      Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "м"

      Параметры_линии.DataGridView1.Rows.Add()
      Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "2. Общая установленная длина:"
      Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = Format(sumzaniatieINN, Первоначальная.OKRUGLENIE)
      Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "м"

      Параметры_линии.DataGridView1.Rows.Add()
      Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "3. Количество закрытых переходов:"
      Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = CStr(Gnoy)
      Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "шт."

      Параметры_линии.DataGridView1.Rows.Add()
      Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "4. Длина закрытых переходов (установленная):"
      Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = Format(GnoySumm, Первоначальная.OKRUGLENIE)
      Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "м"
      ' A breakdown row per closed crossing follows, taken from GnoySostav in the order the
      ' crossings were met.
      If Gnoy > 0 Then
        Параметры_линии.DataGridView1.Rows.Add()
        Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "в т.ч.:"
        Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = ""
        Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = ""
        ' The loop counter is a Double because Gnoy is a Double; it is used directly as the
        ' GnoySostav index.
        For kl As Double = 0 To Gnoy - 1
          Параметры_линии.DataGridView1.Rows.Add()
          Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = " - " + GnoySostav(kl, 0)
          Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = Format(CDbl(GnoySostav(kl, 1)), Первоначальная.OKRUGLENIE)
          Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "м"
        Next kl
      End If

      Параметры_линии.DataGridView1.Rows.Add()
      Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "5. Количество муфт:"
      Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = CStr(sumINN + sumFACT)
      Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "шт."

      ' The joint breakdown appears only when at least one joint was counted.
      If sumINN + sumFACT > 0 Then
        Параметры_линии.DataGridView1.Rows.Add()
        Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "в т.ч.:"
        Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = ""
        Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = ""

        Параметры_линии.DataGridView1.Rows.Add()
        Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = " - соединительных муфт:"
        Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = CStr(sumINN)
        Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "шт."

        Параметры_линии.DataGridView1.Rows.Add()
        Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = " - транспозиционных муфт:"
        Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = CStr(sumFACT)
        Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "шт."

      End If

      Параметры_линии.DataGridView1.Rows.Add()
      Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "6. Длина трубных переходов (установленная):"
      Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = Format(dlinaTrub, Первоначальная.OKRUGLENIE)
      Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "м"

      ' Items 6 to 8 beyond the total pipe length depend on trubySumm: with no grouped pipes, the
      ' per-callout lengths, the piece counts and the road-surface length are all left out.
      If trubySumm > 0 Then
        Параметры_линии.DataGridView1.Rows.Add()
        Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "в т.ч.:"
        Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = ""
        Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = ""
        ' One length row per distinct callout, in the order each callout was first met.
        For ty As Integer = 0 To trubySumm - 1
          Параметры_линии.DataGridView1.Rows.Add()
          Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = " - " + truby(ty, 0)
          Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = Format(truby(ty, 1), Первоначальная.OKRUGLENIE)
          Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "м"
        Next ty

        Параметры_линии.DataGridView1.Rows.Add()
        Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "7. Количество трубных переходов:"
        ' The total piece count is the sum of the per-callout counts in truby column 2.
        Dim sum As Integer = 0
        For ty As Integer = 0 To trubySumm - 1
          sum = sum + truby(ty, 2)
        Next ty
        Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = CStr(sum)
        Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "шт."

        Параметры_линии.DataGridView1.Rows.Add()
        Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "в т.ч.:"
        Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = ""
        Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = ""
        ' Same callouts as above, now with their piece counts.
        For ty As Integer = 0 To trubySumm - 1
          Параметры_линии.DataGridView1.Rows.Add()
          Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = " - " + truby(ty, 0)
          Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = CStr(truby(ty, 2))
          Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "шт."
        Next ty

        Параметры_линии.DataGridView1.Rows.Add()
        Параметры_линии.DataGridView1.Item(0, Параметры_линии.DataGridView1.RowCount - 1).Value = "8. Длина дорожного покрытия (установленная):"
        Параметры_линии.DataGridView1.Item(1, Параметры_линии.DataGridView1.RowCount - 1).Value = Format(GnoyShka, Первоначальная.OKRUGLENIE)
        Параметры_линии.DataGridView1.Item(2, Параметры_линии.DataGridView1.RowCount - 1).Value = "м"
      End If

      Параметры_линии.DataGridView1.ClearSelection() 'убираем выделение в таблице
      Параметры_линии.DataGridView1.CurrentCell = Nothing

      ' 201 extra steps push the progress bar on before Form4 is closed.
      For kki As Integer = 0 To 200
        Form4.ProgressBar1.PerformStep()
      Next kki
      ' Form4 is also closed at 222; the Try absorbs a close of a form that is already closed.
      Try
        Form4.Close()
      Catch ex As Exception
      End Try
    End If
    ' The warning grid is refilled on every run, including runs where winz stayed 0.
    Try
      Параметры_линии.DataGridView2.RowCount = 0
      ' Lists the repeated section numbers collected in pass 1, prefixed by the first line name.
      If Srav_strokaD <> "" Then
        Параметры_линии.DataGridView2.Rows.Add()
        Параметры_линии.DataGridView2.Item(0, Параметры_линии.DataGridView2.RowCount - 1).Value = "На трассе: " + lineiks(0) + "-одинаковые участки №:" + Srav_strokaD
      End If
      ' A non-empty trVINOSKA is reported as unbound pipes; their handles are kept in the row's
      ' Tag, so other code holding the row can find them again.
      If trVINOSKA <> "" Then
        Параметры_линии.DataGridView2.Rows.Add()
        Параметры_линии.DataGridView2.Item(0, Параметры_линии.DataGridView2.RowCount - 1).Value = "На трассе есть не привязанные трубы (выделены на трассе)!"
        Параметры_линии.DataGridView2.Item(0, Параметры_линии.DataGridView2.RowCount - 1).Tag = trHANDLE
        ' Each handle becomes an AutoLISP (handent "…") expression, one per line. Under NanoCAD
        ' the objects are highlighted directly instead; the expression list is used only for other
        ' hosts.
        Try
          Кабель_основная.AcadApp.Update()
          ' spisok gathers the handle expressions in the order of trHANDLE.
          Dim spisok As String = "" 'выделяем трубы на трассе
          ' Handles are ";"-separated; an empty entry still produces an expression.
          Dim trHANDLE1() As String = trHANDLE.Split(";")
          ' Both the expression list and, under NanoCAD, the highlight are built in this one pass
          ' over the handles.
          For hh As Integer = 0 To trHANDLE1.Length - 1
            spisok = spisok + "(handent " + Chr(34) + trHANDLE1(hh) + Chr(34) + ")" & vbCr
            ' Under NanoCAD each handle is resolved and highlighted on its own; a failure affects
            ' only that handle.
            Try
              If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                Dim obj As Object = Nothing
                obj = Кабель_основная.Activdoc.HandleToObject(trHANDLE1(hh))
                obj.Highlight(True)
              End If
            Catch ex As Exception
            End Try
          Next hh
          ' For other hosts PICKADD is brought to 2 before the command so that the objects picked
          ' through _SELECT are added to the selection.
          Try
            If Кабель_основная.progIDstr <> "NanoCAD.Application" Then
              Try
                Dim valud As Object = Кабель_основная.Activdoc.GetVariable("PICKADD")
                If valud <> 2S Then
                  Кабель_основная.Activdoc.SetVariable("PICKADD", 2S)
                End If
              Catch ex As Exception
              End Try
              Кабель_основная.Activdoc.SendCommand("_SELECT" & vbCr & spisok & vbCr)
            End If
          Catch ex As Exception
          End Try
        Catch ex As Exception
        End Try
      End If
      ' Set when a "-//-" row was summed.
      If tr_nomer = 1 Then
        Параметры_линии.DataGridView2.Rows.Add()
        Параметры_линии.DataGridView2.Item(0, Параметры_линии.DataGridView2.RowCount - 1).Value = "Проверьте номера точек!"
      End If
      ' Set when a pipe piece had an empty callout.
      If tr_prov = 1 Then
        Параметры_линии.DataGridView2.Rows.Add()
        Параметры_линии.DataGridView2.Item(0, Параметры_линии.DataGridView2.RowCount - 1).Value = "Проверьте выноски труб!"
      End If
      ' Set when an installed length could not be read.
      If tr_dlin = 1 Then
        Параметры_линии.DataGridView2.Rows.Add()
        Параметры_линии.DataGridView2.Item(0, Параметры_линии.DataGridView2.RowCount - 1).Value = "Проверьте фактические длины!"
      End If
      ' The warning panel is collapsed when no warning row was added, so a clean run shows only
      ' the results table.
      If Параметры_линии.DataGridView2.RowCount = 0 Then
        Параметры_линии.SplitContainer1.Panel2Collapsed = True
      Else
        Параметры_линии.SplitContainer1.Panel2Collapsed = False
        Параметры_линии.DataGridView2.ClearSelection() 'убираем выделение в таблице
        Параметры_линии.DataGridView2.CurrentCell = Nothing
      End If
    Catch ex As Exception
    End Try
222:
    ' Common exit for the early returns and the normal end: the progress form Form4 is closed
    ' here, with any error on closing ignored.
    Try
      Form4.Close()
    Catch ex As Exception
    End Try
111:

  End Sub

End Class

' Builds a Word table of cable crossings from AutoCAD profile drawings that the user picks. Each
' drawing is opened and its model space is read in two passes, and for every utility block the
' smallest clearance to a cable or drilled hole is found. The first pass collects cables or holes
' into array1, ellipses into array2 and chainage markers into array3. The second pass turns each
' 'Коммуникация' block into a row of the hidden grid on Профиль_Габарит, holding its texts, X,
' nearest markers and clearance. After each drawing the grid is sorted by X and copied into matr1,
' which outlives the file loop and is then written into a copy of a .docx template, with
' closed-crossing files grouped into numbered sections. Every exit path ends at label 1, which
' aborts thread1, shows AutoCAD and closes the helper forms.
Imports System.IO
Imports AxAcroPDFLib
Imports System.Data.OleDb
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole job synchronously in the click handler: confirmation, file choice, one pass
    ''' over each drawing, then the Word output. Control leaves the main Try in three ways. It can
    ''' run to its end, leave through Exit Try or an exception, or jump with GoTo 1, and each of
    ''' these reaches the cleanup under label 1. So the helper forms are closed and AutoCAD is made
    ''' visible however the run ends, including when the user answers No.
    ''' </summary>
    Private Sub ToolStripMenuItem67_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem67.Click
        Try
            Dim dialogResult1 As MsgBoxResult
            Dim mes1 As String = "Вы уверены, что хотите СФОРМИРОВАТЬ ведомость пересечений КЛ???"
            Dim zagolovok2 As String
            Dim stil1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            zagolovok2 = "Сообщение"
            dialogResult1 = MsgBox(mes1, stil1 + MsgBoxStyle.Question + TopMostMsg, zagolovok2)
            ' Anything other than Yes leaves the outer Try at once. No file is opened, but the
            ' cleanup under label 1 still runs.
            If dialogResult1 = MsgBoxResult.No Or dialogResult1 = MsgBoxResult.Cancel Or dialogResult1 = MsgBoxResult.Abort Or dialogResult1 = MsgBoxResult.Ignore Then Exit Try
            OpenFileDialog1.Filter = "Файлы профилей КЛ (*.dwg*)|*.dwg*"
            OpenFileDialog1.FileName = ""
            ' Several drawings may be chosen at once. They are processed in the order of
            ' FileNames, and their rows pile up in matr1 one after another.
            OpenFileDialog1.Multiselect = True
            Dim file2() As Object
            Dim sbor As Integer = 0
            ' matr1 collects one row per utility over all files. Column 0 is 0 for a 'Профиль
            ' трассы' drawing and 1 for a 'Профиль закрытого перехода' drawing. Column 1 is the
            ' marker range, column 2 the utility name, column 3 the formatted clearance, and
            ' column 4 the file name, written only for kind 1. yy counts the filled rows and is
            ' never reset between files, so row 5001 is the last one that fits.
            Dim matr1(5000, 5) As Object
            Dim yy As Integer = 0
            ' tocnost is the vertical scale read from each drawing's custom property. Clearances
            ' are shown as drawing distance times tocnost/50 on a trace profile and times
            ' tocnost/100 on a closed-crossing profile, so a scale equal to the default leaves the
            ' drawing value unchanged.
            Dim tocnost As Double
            Dim mashtab As String
            Dim i As Integer
            Dim i1 As Object
            Dim str() As String
            Dim array1(,) As Object
            Dim array2(,) As Object
            Dim array3(,) As Object
            Dim ii As Integer
            Dim iii As Integer
            Dim kolArray1 As Integer
            Dim desagon22 As Object
            Dim выбПФP As Integer
            Dim attributesDC11, attributesDC111 As Object
            Dim ptelip11(), ptelip12(), ptelip13() As Double
            Dim data11 As String
            Dim d1, dx3 As Integer
            ' Distances from the current utility to the nearest marker on its left and on its
            ' right, with the labels of those markers.
            Dim rasstLevo, rasstPravo As Double
            Dim markerLevo, markerPravo As String
            Dim j23 As Integer
            Dim tochkaMarkera() As Double
            ' diff1 is the running minimum clearance for the current utility. It starts at 1000
            ' for each utility and only ever goes down, and each time it goes down the grid
            ' columns 1, 4 and 5 are rewritten.
            Dim diff1 As Double
            Dim j222 As Integer
            Dim pointptas1(), pointptas2(), pointptas3(), pointptas4(), pointptas12() As Double
            Dim pointptas13 As Double
            Dim urovenKommunikacii, a52, d11, dopstroka1, ddd1 As Double
            Dim ii11 As Integer
            Dim newptaa11(), newptaa111(), newptaa13(), newptaa14(), newptaa15(), newptaa151(), newptaa152() As Double
            Dim newptaa21(), newptaa22(), newptaa23(), newptaa24() As Double
            Dim tipkom As String
            Dim verh1, niz1, dtrub, dkab, tproj, rasst, shir1 As Double
            ' peresech is 1 when the current hole was found to pass through the current utility,
            ' and 0 otherwise. It is reset for every hole.
            Dim peresech As Integer
            Dim kt As Integer
            Dim kkor As Integer
            Dim name1 As String
            Dim j As Integer

            ' Cancelling the file dialog skips everything below and goes straight to the cleanup
            ' under label 1.
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Профиль_Габарит.Show()
                Профиль_Габарит.Visible = False
                Профиль_Габарит.Opacity = 0
                ' Form4 shows progress. With Value starting at 1, Maximum at files + 1 and one
                ' step per file, the bar is full after the last file. For example, three files
                ' take it from 1 to 4.
                Form4.Show()
                Form4.ProgressBar1.Minimum = 0
                Form4.ProgressBar1.Value = 1
                Form4.ProgressBar1.Step = 1
                ' The grid on Профиль_Габарит, which was just shown hidden and fully transparent,
                ' serves as the per-file working table. It is emptied at the start of each file,
                ' and label 1 closes the form.
                Form4.ProgressBar1.Maximum = OpenFileDialog1.FileNames.GetLength(0) + 1
                file2 = OpenFileDialog1.FileNames
                ' One pass per chosen drawing. A drawing whose property matches neither profile
                ' text is skipped without being opened, but it still moves the progress bar.
                For kkor = 0 To OpenFileDialog1.FileNames.GetLength(0) - 1
                    Form4.ProgressBar1.PerformStep()

                    '*****************очистка свойств
                    Профиль_Габарит.DataGridView1.RowCount = 0
                    '*****************получение свойств проекта********************
                    ReDim str(100)
                    ' str is refilled with 101 empty strings for every file, so a value read from
                    ' the previous drawing can never decide the branch of this one when
                    ' ReadDrawingProperties throws or leaves entries unset.
                    For i = 0 To 100
                        str(i) = ""
                    Next

                    ' A failure to read the drawing properties is swallowed. str(DISTANCE) then
                    ' keeps its reset value, and the file matches neither branch below.
                    Try
                        Кабель_основная.ReadDrawingProperties(file2(kkor), str)
                    Catch ex As Exception

                    End Try
                    ' Trace profile: cables are two-segment blocks, and a utility's clearance is
                    ' its vertical gap to the first cable whose span holds the utility X.
                    If str(DISTANCE) = "Профиль трассы" Then

                        выбПФP = 0
                        Кабель_основная.FunCADplus(выбПФP, AcadApp, sbor)
                        ' When выбПФP comes back as 1 from FunCADplus, the whole run is abandoned.
                        ' GoTo 1 skips the remaining files and the Word step, so rows already
                        ' gathered in matr1 are dropped and no document is made.
                        If выбПФP = 1 Then GoTo 1
                        ' Opens the drawing read-only into the shared Activdoc, which is closed
                        ' again at the end of this branch. An exception in the Close itself is
                        ' outside the inner Trys and ends the run through the outer Catch.
                        Activdoc = AcadApp.Documents.Open(file2(kkor), True)
                        AcadApp.ActiveDocument.Activate()

                        ' Wraps both model-space passes. An exception anywhere in them, such as a
                        ' missing property index or a failed conversion, ends the scan of this
                        ' file, but the rows already in the grid are still sorted, copied to matr1
                        ' and the drawing is closed.
                        Try
                            ' Default vertical scale for a trace profile. It is kept when the
                            ' custom property cannot be read or converted.
                            tocnost = 50
                            Try
                                mashtab = ""
                                Activdoc.SummaryInfo.GetCustomByKey("Масштаб вертикальный", mashtab)


                                ' A property text of "100" makes tocnost 100, so every clearance
                                ' of this file is shown at twice its drawing distance, because the
                                ' formula divides by 50.
                                tocnost = CDbl(mashtab)
                            Catch ex As Exception

                            End Try

                            '----------------------------------------------считываем габариты
                            desagon22 = Activdoc.ModelSpace
                            ' array1 holds one cable per row. Column 0 is the insertion point and
                            ' columns 1 and 2 are the next two points. Columns 3 and 4 hold the
                            ' values subtracted from gaps on the first and second segment, and
                            ' column 5 holds the '5). С трубой' flag. kolArray1, ii and iii count the
                            ' filled rows of array1, array2 and array3.
                            ReDim array1(1000, 5)
                            ' All three collections are rebuilt for every file, so nothing from
                            ' the previous drawing survives. Each holds 1001 rows, and one more
                            ' entry throws and ends the scan through the surrounding Try.
                            kolArray1 = 0
                            ReDim array2(1000, 2)
                            ii = 0
                            ReDim array3(1000, 2)
                            iii = 0

                            ' The first pass must finish before the second, because each utility
                            ' is compared against all cables, markers and ellipses whatever their
                            ' order in model space.
                            For i1 = 0 To desagon22.Count - 1

                                ' Block references are matched by EffectiveName, which gives the
                                ' definition name even for dynamic block instances whose own name
                                ' is anonymous.
                                If desagon22.item(i1).ObjectName = "AcDbBlockReference" Then
                                    If desagon22.item(i1).EffectiveName = "Кабель" Then


                                        ' Hidden blocks are ignored, and so are blocks inserted at
                                        ' negative X. The same filter applies to markers and
                                        ' utilities.
                                        If desagon22.item(i1).visible = True Then
                                            ' Fresh arrays are allocated for every cable, so each
                                            ' row of array1 keeps its own point arrays. Filling
                                            ' one shared array would leave every row pointing at
                                            ' the last cable's points.
                                            ReDim ptelip11(2)
                                            ReDim ptelip12(2)
                                            ReDim ptelip13(2)

                                            ptelip11 = desagon22.item(i1).Insertionpoint
                                            If ptelip11(0) >= 0 Then

                                                ' The dynamic properties are read by position.
                                                ' Indexes 0 to 3 are the offsets of the two
                                                ' following points, 8 is the variant text, and 16
                                                ' and 20 are the values later subtracted from gaps.
                                                attributesDC11 = desagon22.item(i1).getdynamicblockproperties
                                                If attributesDC11(8).value = "5). С трубой" Then

                                                    ' Both branches compute the same points. For
                                                    ' example, an insertion at (100, 50) with properties
                                                    ' 20, -5, 45, -5 gives a second point (120, 45) and
                                                    ' a third point (145, 45), so the cable runs in two
                                                    ' segments from 100 to 120 and from 120 to 145.
                                                    ptelip12(0) = ptelip11(0) + CDbl(attributesDC11(0).value)
                                                    ptelip12(1) = ptelip11(1) + CDbl(attributesDC11(1).value)
                                                    ptelip13(0) = ptelip11(0) + CDbl(attributesDC11(2).value)
                                                    ptelip13(1) = ptelip11(1) + CDbl(attributesDC11(3).value)

                                                    ' Only this flag differs between the branches. The
                                                    ' second segment of a cable is searched only when
                                                    ' the flag is 1.
                                                    array1(kolArray1, 5) = 1
                                                    array1(kolArray1, 0) = ptelip11
                                                    array1(kolArray1, 1) = ptelip12
                                                    array1(kolArray1, 2) = ptelip13
                                                    ' CDbl throws on text that is not numeric, which
                                                    ' ends the scan of this file through the surrounding
                                                    ' Try.
                                                    array1(kolArray1, 3) = CDbl(attributesDC11(16).value)
                                                    array1(kolArray1, 4) = CDbl(attributesDC11(20).value)
                                                Else
                                                    array1(kolArray1, 5) = 0
                                                    ptelip12(0) = ptelip11(0) + CDbl(attributesDC11(0).value)
                                                    ptelip12(1) = ptelip11(1) + CDbl(attributesDC11(1).value)
                                                    ptelip13(0) = ptelip11(0) + CDbl(attributesDC11(2).value)
                                                    ptelip13(1) = ptelip11(1) + CDbl(attributesDC11(3).value)

                                                    array1(kolArray1, 0) = ptelip11
                                                    array1(kolArray1, 1) = ptelip12
                                                    array1(kolArray1, 2) = ptelip13
                                                    array1(kolArray1, 3) = CDbl(attributesDC11(16).value)
                                                    array1(kolArray1, 4) = CDbl(attributesDC11(20).value)
                                                End If
                                                kolArray1 = kolArray1 + 1
                                            End If
                                        End If
                                    End If


                                    ' 'Точка' blocks become chainage markers. Their position and
                                    ' label are used to name the stretch in which each utility
                                    ' lies.
                                    If desagon22.item(i1).EffectiveName = "Точка" Then


                                        If desagon22.item(i1).visible = True Then
                                            ReDim ptelip11(2)
                                            ptelip11 = desagon22.item(i1).Insertionpoint
                                            If ptelip11(0) >= 0 Then

                                                attributesDC11 = desagon22.item(i1).getdynamicblockproperties
                                                attributesDC111 = desagon22.item(i1).GetAttributes

                                                ' A marker counts only when property 13 is '1). С
                                                ' точкой' and its second attribute is not '...'.
                                                ' Other 'Точка' blocks are left out of array3.
                                                If attributesDC11(13).value = "1). С точкой" Then


                                                    If attributesDC111(1).Textstring <> "..." Then

                                                        array3(iii, 0) = ptelip11
                                                        array3(iii, 1) = attributesDC111(1).Textstring
                                                        iii = iii + 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' Ellipses are collected whatever their visibility, and only when
                                ' the start point has X strictly above 0, while blocks also allow
                                ' X equal to 0.
                                If desagon22.item(i1).ObjectName = "AcDbEllipse" Then

                                    ReDim ptelip11(2)
                                    ptelip11 = desagon22.item(i1).StartPoint
                                    If ptelip11(0) > 0 Then
                                        array2(ii, 0) = ptelip11


                                        ' Only MajorRadius is kept. The clearance code doubles it
                                        ' and treats the ellipse as a circle of that radius.
                                        array2(ii, 1) = desagon22.item(i1).MajorRadius
                                        ii = ii + 1
                                    End If
                                End If

                            Next

                            ' Second pass. Each visible 'Коммуникация' block at X of 0 or more
                            ' adds one grid row, which the following steps fill in.
                            For i1 = 0 To desagon22.Count - 1
                                If desagon22.item(i1).ObjectName = "AcDbBlockReference" Then
                                    If desagon22.item(i1).EffectiveName = "Коммуникация" Then

                                        If desagon22.item(i1).visible = True Then
                                            ReDim ptelip11(2)
                                            ptelip11 = desagon22.item(i1).Insertionpoint
                                            If ptelip11(0) >= 0 Then
                                                attributesDC11 = desagon22.item(i1).getdynamicblockproperties
                                                attributesDC111 = desagon22.item(i1).GetAttributes
                                                Профиль_Габарит.DataGridView1.Rows.Add()
                                                ' Column 0 gets the first attribute text, with its
                                                ' \W codes removed as the existing comment
                                                ' describes.
                                                data11 = attributesDC111(0).TextString


                                                ' Removes each '\W' code up to the next ';' after it,
                                                ' or up to the next '}' when no ';' follows.
                                                ' If the positions do not allow the removal, Remove
                                                ' throws and the text stays as stripped so far.
                                                Try
                                                    While data11.Contains("\W") = True
                                                        d1 = data11.IndexOf("\W")
                                                        If data11.IndexOf(";", d1) >= 0 Then dx3 = data11.IndexOf(";", d1) Else dx3 = data11.IndexOf("}", d1)
                                                        ' Example: in '{\W0.8;ГАЗ}', \W starts at 1 and the
                                                        ' next ';' is at 6, so six characters are removed
                                                        ' and '{ГАЗ}' remains. The loop then repeats until
                                                        ' no \W is left.
                                                        data11 = data11.Remove(d1, dx3 - d1 + 1)
                                                    End While
                                                Catch ex As Exception

                                                End Try
                                                Профиль_Габарит.DataGridView1.Item(0, Профиль_Габарит.DataGridView1.RowCount - 1).Value = data11
                                                ' Column 2 gets the second attribute text, cleaned
                                                ' the same way. Column 3 gets the insertion X, which
                                                ' is later the sort key for the rows of this file.
                                                data11 = attributesDC111(1).TextString
                                                Try
                                                    While data11.Contains("\W") = True
                                                        d1 = data11.IndexOf("\W")
                                                        If data11.IndexOf(";", d1) >= 0 Then dx3 = data11.IndexOf(";", d1) Else dx3 = data11.IndexOf("}", d1)
                                                        data11 = data11.Remove(d1, dx3 - d1 + 1)
                                                    End While
                                                Catch ex As Exception

                                                End Try
                                                Профиль_Габарит.DataGridView1.Item(2, Профиль_Габарит.DataGridView1.RowCount - 1).Value = data11

                                                Профиль_Габарит.DataGridView1.Item(3, Профиль_Габарит.DataGridView1.RowCount - 1).Value = ptelip11(0)

                                                '*************определение габаритов пикета*******************
                                                Try
                                                    ' Markers more than 1000 drawing units away are
                                                    ' never picked. A side with no marker within that
                                                    ' range shows '-//-'.
                                                    rasstLevo = 1000
                                                    rasstPravo = 1000
                                                    markerLevo = "-//-"
                                                    markerPravo = "-//-"
                                                    ' Builds the 'left - right' marker text kept in the
                                                    ' Tag of column 0. For example, markers 'A1' at X 40
                                                    ' and 'A2' at X 160 around a utility at X 100 give
                                                    ' 'A1 - A2'.
                                                    For j23 = 0 To iii - 1
                                                        ReDim tochkaMarkera(2)
                                                        tochkaMarkera = array3(j23, 0)
                                                        ' A marker strictly left of the utility competes for
                                                        ' the left side. One at the same X or further right
                                                        ' competes for the right side.
                                                        If tochkaMarkera(0) < ptelip11(0) Then
                                                            If ptelip11(0) - tochkaMarkera(0) < rasstLevo Then
                                                                rasstLevo = ptelip11(0) - tochkaMarkera(0)
                                                                markerLevo = array3(j23, 1)
                                                            End If
                                                        Else
                                                            If tochkaMarkera(0) - ptelip11(0) < rasstPravo Then
                                                                rasstPravo = tochkaMarkera(0) - ptelip11(0)
                                                                markerPravo = array3(j23, 1)
                                                            End If
                                                        End If
                                                    Next
                                                    Профиль_Габарит.DataGridView1.Item(0, Профиль_Габарит.DataGridView1.RowCount - 1).Tag = markerLevo & " - " & markerPravo
                                                Catch ex As Exception

                                                End Try


                                                '*************определение габаритов профилей***********************
                                                Try
                                                    ' A utility whose X lies inside no cable span keeps
                                                    ' diff1 at 1000, and its clearance cell stays empty.
                                                    diff1 = 1000
                                                    ' Cables are tried in model-space order, and the
                                                    ' first one whose span holds the utility X settles
                                                    ' the result, because both span branches end with
                                                    ' Exit For.
                                                    For j222 = 0 To kolArray1 - 1
                                                        ReDim pointptas1(2)
                                                        ReDim pointptas2(2)
                                                        ReDim pointptas3(2)

                                                        ' These are the arrays stored in array1. Here they
                                                        ' are only read, never changed.
                                                        pointptas1 = array1(j222, 0)
                                                        pointptas2 = array1(j222, 1)
                                                        pointptas3 = array1(j222, 2)
                                                        ' The two halves of the Or differ only in the flag,
                                                        ' so any cable whose first segment spans the utility
                                                        ' X is measured on that segment, whether the flag is
                                                        ' 0 or 1.
                                                        If (ptelip11(0) >= pointptas1(0) And ptelip11(0) <= pointptas2(0) And array1(j222, 5) = 0) Or (ptelip11(0) >= pointptas1(0) And ptelip11(0) <= pointptas2(0) And array1(j222, 5) = 1) Then
                                                            ' Above or below is decided against the height of
                                                            ' the segment at the utility X.
                                                            If attributesDC11(0).value > pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - ptelip11(0)) / (pointptas2(0) - pointptas1(0)) Then
                                                                ' The segment height at the utility X comes from
                                                                ' linear interpolation. For example, a segment from
                                                                ' (0, 10) to (20, 6) at X 5 gives 6 - (6 - 10) * 15
                                                                ' / 20 = 9.
                                                                ReDim pointptas4(2)
                                                                pointptas4(0) = ptelip11(0)
                                                                pointptas4(1) = pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - pointptas4(0)) / (pointptas2(0) - pointptas1(0))
                                                                ' Property 0 of the utility block is its level,
                                                                ' taken as the bottom of the utility when it lies
                                                                ' above the cable.
                                                                urovenKommunikacii = attributesDC11(0).value
                                                                a52 = Math.Abs(urovenKommunikacii - pointptas4(1))

                                                                ' The cable's column-3 value is subtracted from the
                                                                ' vertical gap. For example, a level of 12 over a
                                                                ' cable height of 9 with 0.5 stored gives 2.5, shown
                                                                ' as '2.50' at scale 50.
                                                                a52 = a52 - array1(j222, 3)
                                                                ' Only a smaller gap replaces the current one, and
                                                                ' columns 1, 4 and 5 are rewritten together with it.
                                                                If diff1 > a52 Then
                                                                    diff1 = a52
                                                                    Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 50, "0.00")
                                                                    ' Columns 4 and 5 hold the two ends of the measured
                                                                    ' gap: the utility level and the cable height raised
                                                                    ' by the column-3 value, both at the utility X. In
                                                                    ' the example above these are (5, 12) and (5, 9.5).
                                                                    ReDim newptaa11(2)
                                                                    ReDim newptaa111(2)
                                                                    newptaa11(0) = ptelip11(0)
                                                                    newptaa111(0) = ptelip11(0)
                                                                    newptaa11(1) = urovenKommunikacii
                                                                    newptaa111(1) = pointptas4(1) + array1(j222, 3)

                                                                    Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa11
                                                                    Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa111
                                                                End If
                                                            Else
                                                                ' The utility lies below the cable. newptaa15 is the
                                                                ' cable point straight above the utility, and the
                                                                ' gap is measured up to it from the utility's top.
                                                                ReDim newptaa15(2)
                                                                newptaa15(0) = ptelip11(0)
                                                                newptaa15(1) = pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - newptaa15(0)) / (pointptas2(0) - pointptas1(0))
                                                                urovenKommunikacii = attributesDC11(0).value
                                                                ' d11 is the utility's height above its level,
                                                                ' chosen by the type text in property 8. It stays 0
                                                                ' for '8) Пусто' and for any text not listed.
                                                                d11 = 0
                                                                Try
                                                                    ' A pipe takes its height from property 2, a pipe in
                                                                    ' a casing from property 6, and a structure from
                                                                    ' property 18. The four cable variants use a fixed
                                                                    ' 0.1.
                                                                    If attributesDC11(8).value = "1) Труба" Then d11 = attributesDC11(2).value
                                                                    If attributesDC11(8).value = "2) Труба с футляром" Then d11 = attributesDC11(6).value
                                                                    If attributesDC11(8).value = "3) Сооружение" Then d11 = attributesDC11(18).value
                                                                    If attributesDC11(8).value = "4) Кабели и телефоны №1" Then d11 = 0.1
                                                                    If attributesDC11(8).value = "5) Кабели и телефоны №2" Then d11 = 0.1
                                                                    If attributesDC11(8).value = "6) Кабели и телефоны №3" Then d11 = 0.1
                                                                    If attributesDC11(8).value = "7) Кабели и телефоны №4" Then d11 = 0.1
                                                                    ' An '8) Пусто' utility has no height of its own. It
                                                                    ' is measured from a matching ellipse instead, and
                                                                    ' the d11 path below is skipped.
                                                                    If attributesDC11(8).value = "8) Пусто" Then
                                                                        For ii11 = 0 To ii - 1
                                                                            ReDim pointptas12(2)
                                                                            pointptas12 = array2(ii11, 0)
                                                                            ' The ellipse diameter is twice its MajorRadius.
                                                                            pointptas13 = array2(ii11, 1) * 2
                                                                            dopstroka1 = urovenKommunikacii
                                                                            ' An ellipse matches when its start point lies
                                                                            ' within 2 units of the utility X and its height
                                                                            ' above the utility level is within 2 units of one
                                                                            ' diameter. For example, a level of 4 with radius
                                                                            ' 0.5 and a start point at (5.5, 5.2) matches, since
                                                                            ' 5.2 - 4 - 1 = 0.2.
                                                                            If (Math.Abs(pointptas12(1) - dopstroka1 - pointptas13) < 2) And (Math.Abs(pointptas12(0) - ptelip11(0)) < 2) Then
                                                                                newptaa15(0) = pointptas12(0)
                                                                                ' The cable height is taken again at the ellipse X
                                                                                ' rather than at the utility X.
                                                                                newptaa15(1) = pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - newptaa15(0)) / (pointptas2(0) - pointptas1(0))
                                                                                dopstroka1 = pointptas12(1)
                                                                                ' The gap runs from the ellipse start point to the
                                                                                ' cable. In the example, the cable is at 8.9 at X
                                                                                ' 5.5, which gives 3.7.
                                                                                ddd1 = Math.Abs(dopstroka1 - newptaa15(1))
                                                                                If diff1 > ddd1 Then
                                                                                    diff1 = ddd1
                                                                                    Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 50, "0.00")
                                                                                    ReDim newptaa151(2)
                                                                                    ReDim newptaa152(2)
                                                                                    newptaa151(0) = pointptas12(0)
                                                                                    newptaa152(0) = pointptas12(0)
                                                                                    newptaa151(1) = dopstroka1
                                                                                    newptaa152(1) = newptaa15(1)

                                                                                    Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa151
                                                                                    Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa152
                                                                                End If
                                                                            End If

                                                                        Next

                                                                    End If

                                                                Catch ex As Exception

                                                                End Try
                                                                ' Every type except '8) Пусто' is measured from the
                                                                ' top of the utility, that is, its level plus d11.
                                                                If attributesDC11(8).value <> "8) Пусто" Then
                                                                    ' For example, a level of 4 for a '1) Труба' with
                                                                    ' property 2 equal to 1.2 gives a top of 5.2. Under
                                                                    ' a cable at 9, this is a gap of 3.8, shown as
                                                                    ' '3.80' at scale 50, and columns 4 and 5 get (5,
                                                                    ' 5.2) and (5, 9).
                                                                    urovenKommunikacii = urovenKommunikacii + d11
                                                                    ddd1 = Math.Abs(urovenKommunikacii - newptaa15(1))


                                                                    If diff1 > ddd1 Then
                                                                        diff1 = ddd1
                                                                        Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 50, "0.00")
                                                                        ReDim newptaa13(2)
                                                                        ReDim newptaa14(2)
                                                                        newptaa13(0) = ptelip11(0)
                                                                        newptaa14(0) = ptelip11(0)
                                                                        newptaa13(1) = urovenKommunikacii
                                                                        newptaa14(1) = newptaa15(1)

                                                                        Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa13
                                                                        Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa14
                                                                    End If
                                                                End If
                                                            End If
                                                            ' The first cable whose first segment spans the
                                                            ' utility ends the search, so a cable listed later
                                                            ' is never compared, even when it would be closer.
                                                            Exit For
                                                        Else

                                                            ' The second segment is tried only for a flagged
                                                            ' cable and only when the first segment did not hold
                                                            ' the utility X, so an X exactly at the joint is
                                                            ' measured on the first segment.
                                                            If ((ptelip11(0) >= pointptas2(0) And ptelip11(0) <= pointptas3(0)) And (array1(j222, 5) = 1)) Then
                                                                ' The names are pointed at the second segment, so
                                                                ' the same formulas as above apply to it. This
                                                                ' changes only the local references, not the arrays
                                                                ' in array1.
                                                                pointptas1 = pointptas2
                                                                pointptas2 = pointptas3

                                                                ' Above or below is decided against the height of
                                                                ' the second segment at the utility X.
                                                                If attributesDC11(0).value > pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - ptelip11(0)) / (pointptas2(0) - pointptas1(0)) Then
                                                                    ' This is the same above-the-cable case as for the
                                                                    ' first segment, but the subtracted value comes from
                                                                    ' column 4 instead of column 3.
                                                                    ReDim pointptas4(2)
                                                                    pointptas4(0) = ptelip11(0)
                                                                    pointptas4(1) = pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - pointptas4(0)) / (pointptas2(0) - pointptas1(0))
                                                                    urovenKommunikacii = attributesDC11(0).value
                                                                    a52 = Math.Abs(urovenKommunikacii - pointptas4(1))

                                                                    ' Column 4 carries the second segment's value. For
                                                                    ' example, a gap of 3 with 0.4 stored there gives
                                                                    ' 2.6.
                                                                    a52 = a52 - array1(j222, 4)
                                                                    If diff1 > a52 Then
                                                                        diff1 = a52
                                                                        Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 50, "0.00")
                                                                        ReDim newptaa11(2)
                                                                        ReDim newptaa111(2)
                                                                        newptaa11(0) = ptelip11(0)
                                                                        newptaa111(0) = ptelip11(0)
                                                                        newptaa11(1) = urovenKommunikacii
                                                                        newptaa111(1) = pointptas4(1) + array1(j222, 4)

                                                                        Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa11
                                                                        Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa111
                                                                    End If
                                                                Else
                                                                    ' Below the second segment, the steps match the
                                                                    ' first segment: the pipe, structure and cable
                                                                    ' heights are the same, and so are the ellipse
                                                                    ' search and the gap to the utility top.
                                                                    ReDim newptaa15(2)
                                                                    newptaa15(0) = ptelip11(0)
                                                                    newptaa15(1) = pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - newptaa15(0)) / (pointptas2(0) - pointptas1(0))
                                                                    urovenKommunikacii = attributesDC11(0).value
                                                                    d11 = 0

                                                                    Try
                                                                        If attributesDC11(8).value = "1) Труба" Then d11 = attributesDC11(2).value
                                                                        If attributesDC11(8).value = "2) Труба с футляром" Then d11 = attributesDC11(6).value
                                                                        If attributesDC11(8).value = "3) Сооружение" Then d11 = attributesDC11(18).value
                                                                        If attributesDC11(8).value = "4) Кабели и телефоны №1" Then d11 = 0.1
                                                                        If attributesDC11(8).value = "5) Кабели и телефоны №2" Then d11 = 0.1
                                                                        If attributesDC11(8).value = "6) Кабели и телефоны №3" Then d11 = 0.1
                                                                        If attributesDC11(8).value = "7) Кабели и телефоны №4" Then d11 = 0.1
                                                                        If attributesDC11(8).value = "8) Пусто" Then
                                                                            For ii11 = 0 To ii - 1
                                                                                ReDim pointptas12(2)
                                                                                pointptas12 = array2(ii11, 0)
                                                                                pointptas13 = array2(ii11, 1) * 2
                                                                                dopstroka1 = urovenKommunikacii
                                                                                If (Math.Abs(pointptas12(1) - dopstroka1 - pointptas13) < 2) And (Math.Abs(pointptas12(0) - ptelip11(0)) < 2) Then
                                                                                    newptaa15(0) = pointptas12(0)
                                                                                    newptaa15(1) = pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - newptaa15(0)) / (pointptas2(0) - pointptas1(0))
                                                                                    dopstroka1 = pointptas12(1)
                                                                                    ddd1 = Math.Abs(dopstroka1 - newptaa15(1))
                                                                                    If diff1 > ddd1 Then
                                                                                        diff1 = ddd1
                                                                                        Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 50, "0.00")
                                                                                        ReDim newptaa151(2)
                                                                                        ReDim newptaa152(2)
                                                                                        newptaa151(0) = pointptas12(0)
                                                                                        newptaa152(0) = pointptas12(0)
                                                                                        newptaa151(1) = dopstroka1
                                                                                        newptaa152(1) = newptaa15(1)

                                                                                        Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa151
                                                                                        Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa152
                                                                                    End If
                                                                                End If

                                                                            Next

                                                                        End If
                                                                    Catch ex As Exception

                                                                    End Try
                                                                    If attributesDC11(8).value <> "8) Пусто" Then
                                                                        urovenKommunikacii = urovenKommunikacii + d11


                                                                        ddd1 = Math.Abs(urovenKommunikacii - newptaa15(1))


                                                                        If diff1 > ddd1 Then
                                                                            diff1 = ddd1
                                                                            Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 50, "0.00")
                                                                            ReDim newptaa13(2)
                                                                            ReDim newptaa14(2)
                                                                            newptaa13(0) = ptelip11(0)
                                                                            newptaa14(0) = ptelip11(0)
                                                                            newptaa13(1) = urovenKommunikacii
                                                                            newptaa14(1) = newptaa15(1)

                                                                            Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa13
                                                                            Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa14
                                                                        End If
                                                                    End If
                                                                End If
                                                                ' As with the first segment, a match on the second
                                                                ' segment ends the search over cables.
                                                                Exit For

                                                            End If
                                                        End If
                                                    Next
                                                Catch ex As Exception

                                                End Try


                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                        ' The grid rows of this file are sorted by X in column 3 before they are
                        ' copied, so the rows of each drawing reach the table from left to right
                        ' along the profile.
                        Try
                            Профиль_Габарит.DataGridView1.Sort(Профиль_Габарит.DataGridView1.Columns(3), System.ComponentModel.ListSortDirection.Ascending)

                            ' Each grid row is appended to matr1 as kind 0. Column 4 is left
                            ' empty, and the table step reads that as a top-level entry.
                            For j = 0 To Профиль_Габарит.DataGridView1.RowCount - 1
                                matr1(yy, 0) = 0
                                ' Column 1 of matr1 takes the marker range kept in the Tag, not in
                                ' the cell value.
                                matr1(yy, 1) = Профиль_Габарит.DataGridView1.Item(0, j).Tag
                                matr1(yy, 2) = Профиль_Габарит.DataGridView1.Item(0, j).Value
                                matr1(yy, 3) = Профиль_Габарит.DataGridView1.Item(1, j).Value
                                yy = yy + 1
                            Next
                        Catch ex As Exception

                        End Try

                        ' The drawing is closed once its rows are safely in matr1, so only one
                        ' drawing is open at a time.
                        Activdoc.Close(Nothing)

                    End If
                    ' Closed-crossing profile: drilled holes are straight segments, a utility
                    ' whose span they pass through counts as a crossing, and other clearances are
                    ' true perpendicular distances.
                    If str(DISTANCE) = "Профиль закрытого перехода" Then

                        выбПФP = 0
                        Кабель_основная.FunCADplus(выбПФP, AcadApp, sbor)
                        If выбПФP = 1 Then GoTo 1
                        Activdoc = AcadApp.Documents.Open(file2(kkor), True)
                        AcadApp.ActiveDocument.Activate()

                        ' The file name without its extension labels the section under which this
                        ' drawing's rows appear in the table.
                        name1 = FileIO.FileSystem.GetName(file2(kkor)).Replace(".dwg", "").Replace(".DWG", "")

                        Try
                            ' Default vertical scale for a closed-crossing profile. Its clearances
                            ' are divided by 100, not by 50.
                            tocnost = 100
                            Try
                                mashtab = ""
                                Activdoc.SummaryInfo.GetCustomByKey("Масштаб вертикальный", mashtab)


                                tocnost = CDbl(mashtab)
                            Catch ex As Exception

                            End Try

                            '----------------------------------------------считываем габариты
                            desagon22 = Activdoc.ModelSpace
                            ' Same reset as for a trace profile. Here each array1 row holds the
                            ' start and end point of one hole, its angle and its width.
                            ReDim array1(1000, 5)
                            kolArray1 = 0
                            ReDim array2(1000, 2)
                            ii = 0
                            ReDim array3(1000, 2)
                            iii = 0

                            ' First pass for holes, markers and ellipses. It must end before the
                            ' utilities are measured against them.
                            For i1 = 0 To desagon22.Count - 1

                                If desagon22.item(i1).ObjectName = "AcDbBlockReference" Then
                                    ' 'Скважина ГНБ' blocks are drilled holes defined by a start
                                    ' point, a length and an angle.
                                    If desagon22.item(i1).EffectiveName = "Скважина ГНБ" Then


                                        If desagon22.item(i1).visible = True Then
                                            ReDim ptelip11(2)
                                            ReDim ptelip12(2)

                                            ptelip11 = desagon22.item(i1).Insertionpoint
                                            If ptelip11(0) >= 0 Then

                                                attributesDC11 = desagon22.item(i1).getdynamicblockproperties
                                                attributesDC111 = desagon22.item(i1).GetAttributes


                                                ' The end point is the start plus the length from
                                                ' property 2 along the angle from property 3, which
                                                ' is in radians. For example, a start of (10, 20)
                                                ' with length 30 and angle 0 gives an end of (40,
                                                ' 20).
                                                ptelip12(0) = ptelip11(0) + attributesDC11(2).value * Math.Cos(attributesDC11(3).value)

                                                ptelip12(1) = ptelip11(1) + attributesDC11(2).value * Math.Sin(attributesDC11(3).value)

                                                array1(kolArray1, 0) = ptelip11
                                                array1(kolArray1, 1) = ptelip12
                                                ' Column 2 keeps the raw angle. Column 3 keeps
                                                ' property 15, which is used later as the hole's
                                                ' width, half of it being subtracted from each
                                                ' distance.
                                                array1(kolArray1, 2) = attributesDC11(3).value
                                                array1(kolArray1, 3) = CDbl(attributesDC11(15).value)

                                                kolArray1 = kolArray1 + 1
                                            End If
                                        End If
                                    End If


                                    ' 'точка ГНБ' blocks are the markers of this kind of drawing.
                                    If desagon22.item(i1).EffectiveName = "точка ГНБ" Then


                                        If desagon22.item(i1).visible = True Then
                                            ReDim ptelip11(2)
                                            ptelip11 = desagon22.item(i1).Insertionpoint
                                            If ptelip11(0) >= 0 Then

                                                attributesDC11 = desagon22.item(i1).getdynamicblockproperties
                                                attributesDC111 = desagon22.item(i1).GetAttributes


                                                ' A marker counts when property 7 is 'С ТОЧКОЙ'. Its
                                                ' label is the first attribute, and there is no
                                                ' '...' filter here.
                                                If attributesDC11(7).value = "С ТОЧКОЙ" Then

                                                    array3(iii, 0) = ptelip11

                                                    array3(iii, 1) = attributesDC111(0).Textstring
                                                    iii = iii + 1
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' Ellipses are collected exactly as for a trace profile.
                                If desagon22.item(i1).ObjectName = "AcDbEllipse" Then

                                    ReDim ptelip11(2)
                                    ptelip11 = desagon22.item(i1).StartPoint
                                    If ptelip11(0) > 0 Then
                                        array2(ii, 0) = ptelip11


                                        array2(ii, 1) = desagon22.item(i1).MajorRadius
                                        ii = ii + 1
                                    End If
                                End If

                            Next

                            ' Second pass. It builds one grid row per visible utility at X of 0 or
                            ' more, as for a trace profile.
                            For i1 = 0 To desagon22.Count - 1
                                If desagon22.item(i1).ObjectName = "AcDbBlockReference" Then
                                    If desagon22.item(i1).EffectiveName = "Коммуникация" Then

                                        If desagon22.item(i1).visible = True Then
                                            ReDim ptelip11(2)
                                            ptelip11 = desagon22.item(i1).Insertionpoint
                                            If ptelip11(0) >= 0 Then

                                                attributesDC11 = desagon22.item(i1).getdynamicblockproperties
                                                attributesDC111 = desagon22.item(i1).GetAttributes
                                                Профиль_Габарит.DataGridView1.Rows.Add()
                                                ' Column 0 gets the first attribute text with its \W
                                                ' codes removed.
                                                data11 = attributesDC111(0).TextString


                                                Try
                                                    While data11.Contains("\W") = True
                                                        d1 = data11.IndexOf("\W")
                                                        If data11.IndexOf(";", d1) >= 0 Then dx3 = data11.IndexOf(";", d1) Else dx3 = data11.IndexOf("}", d1)

                                                        data11 = data11.Remove(d1, dx3 - d1 + 1)
                                                    End While
                                                Catch ex As Exception

                                                End Try
                                                Профиль_Габарит.DataGridView1.Item(0, Профиль_Габарит.DataGridView1.RowCount - 1).Value = data11

                                                ' The outer Try catches a missing second attribute,
                                                ' for which column 2 gets '1'. The inner Try catches
                                                ' only failures in the \W stripping.
                                                Try
                                                    data11 = attributesDC111(1).TextString
                                                    Try


                                                        While data11.Contains("\W") = True
                                                            d1 = data11.IndexOf("\W")

                                                            If data11.IndexOf(";", d1) >= 0 Then dx3 = data11.IndexOf(";", d1) Else dx3 = data11.IndexOf("}", d1)
                                                            data11 = data11.Remove(d1, dx3 - d1 + 1)
                                                        End While
                                                    Catch ex As Exception

                                                    End Try

                                                Catch ex As Exception
                                                    ' Fallback text for a utility block without a second
                                                    ' attribute.
                                                    data11 = "1"
                                                End Try

                                                Профиль_Габарит.DataGridView1.Item(2, Профиль_Габарит.DataGridView1.RowCount - 1).Value = data11

                                                Профиль_Габарит.DataGridView1.Item(3, Профиль_Габарит.DataGridView1.RowCount - 1).Value = ptelip11(0)

                                                '*************определение габаритов пикета*******************
                                                Try
                                                    ' The nearest markers on each side are found the
                                                    ' same way as for a trace profile, within 1000 units
                                                    ' and with '-//-' when none is found.
                                                    rasstLevo = 1000
                                                    rasstPravo = 1000
                                                    markerLevo = "-//-"
                                                    markerPravo = "-//-"
                                                    For j23 = 0 To iii - 1
                                                        ReDim tochkaMarkera(2)
                                                        tochkaMarkera = array3(j23, 0)
                                                        If tochkaMarkera(0) < ptelip11(0) Then
                                                            If ptelip11(0) - tochkaMarkera(0) < rasstLevo Then
                                                                rasstLevo = ptelip11(0) - tochkaMarkera(0)
                                                                markerLevo = array3(j23, 1)
                                                            End If
                                                        Else
                                                            If tochkaMarkera(0) - ptelip11(0) < rasstPravo Then
                                                                rasstPravo = tochkaMarkera(0) - ptelip11(0)
                                                                markerPravo = array3(j23, 1)
                                                            End If
                                                        End If
                                                    Next
                                                    Профиль_Габарит.DataGridView1.Item(0, Профиль_Габарит.DataGridView1.RowCount - 1).Tag = markerLevo & " - " & markerPravo
                                                Catch ex As Exception

                                                End Try


                                                '*************определение габаритов профилей***********************
                                                Try
                                                    ' Every hole is compared here, not only the first
                                                    ' match, so diff1 ends as the minimum over all
                                                    ' holes.
                                                    diff1 = 1000
                                                    ' The type and level are read once per utility and
                                                    ' reused for every hole.
                                                    tipkom = attributesDC11(8).value
                                                    urovenKommunikacii = attributesDC11(0).value
                                                    For j222 = 0 To kolArray1 - 1
                                                        ReDim pointptas1(2)
                                                        ReDim pointptas2(2)

                                                        pointptas1 = array1(j222, 0)
                                                        pointptas2 = array1(j222, 1)
                                                        ' The endpoints are ordered so that the first has
                                                        ' the smaller X. The swap writes into the arrays
                                                        ' held by array1, so a hole stays reordered for the
                                                        ' utilities that follow, and later utilities find no
                                                        ' swap to do.
                                                        If pointptas1(0) > pointptas2(0) Then
                                                            ReDim pointptas3(2)
                                                            pointptas3(0) = pointptas1(0)
                                                            pointptas3(1) = pointptas1(1)
                                                            pointptas1(0) = pointptas2(0)
                                                            pointptas1(1) = pointptas2(1)
                                                            pointptas2(0) = pointptas3(0)
                                                            pointptas2(1) = pointptas3(1)
                                                        End If
                                                        ' peresech and d11 start afresh for every hole.
                                                        peresech = 0
                                                        d11 = 0
                                                        Try
                                                            ' These set d11 to the utility height: pipes from
                                                            ' property 2 or 6, a structure from property 18, and
                                                            ' all four cable variants 0.1. '8) Пусто' keeps 0.
                                                            If tipkom = "1) Труба" Or tipkom = "2) Труба с футляром" Then
                                                                If tipkom = "1) Труба" Then d11 = attributesDC11(2).value
                                                                If tipkom = "2) Труба с футляром" Then d11 = attributesDC11(6).value
                                                            End If
                                                            If tipkom = "3) Сооружение" Or tipkom = "7) Кабели и телефоны №4" Then
                                                                If tipkom = "7) Кабели и телефоны №4" Then d11 = 0.1 Else d11 = attributesDC11(18).value
                                                            End If
                                                            If tipkom = "4) Кабели и телефоны №1" Or tipkom = "5) Кабели и телефоны №2" Or tipkom = "6) Кабели и телефоны №3" Then d11 = 0.1
                                                            ' verh1 is the utility's top, and the crossing test
                                                            ' checks whether the hole passes between the level
                                                            ' and this top.
                                                            verh1 = urovenKommunikacii + d11
                                                            ' A crossing is tested only where the utility X lies
                                                            ' inside the hole's X span. Outside it, the hole can
                                                            ' only give a distance.
                                                            If ptelip11(0) >= pointptas1(0) And ptelip11(0) <= pointptas2(0) Then
                                                                ' A hole whose ends differ by less than 0.1 in
                                                                ' height is treated as flat and tested at its first
                                                                ' end's height.
                                                                If Math.Abs(pointptas1(1) - pointptas2(1)) < 0.1 Then
                                                                    ' For example, a flat hole at height 6.5 and a
                                                                    ' utility from 6 to 7 cross, so column 1 shows
                                                                    ' '0.00' in red and columns 4 and 5 mark the utility
                                                                    ' from bottom to top.
                                                                    If verh1 >= pointptas1(1) And urovenKommunikacii <= pointptas1(1) Then
                                                                        Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(0, "0.00")
                                                                        Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Style.ForeColor = Color.Red
                                                                        ReDim newptaa13(2)
                                                                        ReDim newptaa14(2)
                                                                        newptaa13(0) = ptelip11(0)
                                                                        newptaa13(1) = urovenKommunikacii
                                                                        newptaa14(0) = ptelip11(0)
                                                                        newptaa14(1) = verh1
                                                                        Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa13
                                                                        Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa14
                                                                        ' Marks this hole as crossing, so the distance
                                                                        ' measurement below is skipped for it.
                                                                        peresech = 1
                                                                    End If
                                                                Else
                                                                    ' A sloping hole is compared at its height at the
                                                                    ' utility X. It counts as crossing when that height
                                                                    ' lies between the base and the top of the utility.
                                                                    ' Example: a hole falling from (0,10) to (6,4) and a
                                                                    ' utility at X 3 with base 6 and top 7 give a
                                                                    ' crossing, shown as 0.00 in red.
                                                                    If verh1 >= pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - ptelip11(0)) / (pointptas2(0) - pointptas1(0)) And urovenKommunikacii <= pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - ptelip11(0)) / (pointptas2(0) - pointptas1(0)) Then
                                                                        Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(0, "0.00")
                                                                        Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Style.ForeColor = Color.Red
                                                                        ReDim newptaa13(2)
                                                                        ReDim newptaa14(2)
                                                                        newptaa13(0) = ptelip11(0)
                                                                        newptaa13(1) = urovenKommunikacii
                                                                        newptaa14(0) = ptelip11(0)
                                                                        newptaa14(1) = verh1
                                                                        Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa13
                                                                        Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa14
                                                                        peresech = 1
                                                                    End If
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        ' A crossing keeps the clearance at zero for the
                                                        ' holes that follow.
                                                        If peresech = 1 Then diff1 = 0
                                                        ' The distance is measured only when this hole was
                                                        ' not found crossing the utility. Above or below is
                                                        ' decided against the hole line at the utility X.
                                                        If peresech = 0 Then
                                                            ' The side is decided against the hole's line
                                                            ' extended to the utility X, so this also works when
                                                            ' the utility lies beyond the hole's ends.
                                                            If attributesDC11(0).value > pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - ptelip11(0)) / (pointptas2(0) - pointptas1(0)) Then
                                                                ' Above the hole, an '8) Пусто' utility is measured
                                                                ' from a matching ellipse, which is found by the
                                                                ' same 2-unit rule as on a trace profile.
                                                                If tipkom = "8) Пусто" Then
                                                                    For ii11 = 0 To ii - 1
                                                                        ReDim pointptas12(2)
                                                                        pointptas12 = array2(ii11, 0)
                                                                        pointptas13 = array2(ii11, 1) * 2
                                                                        dopstroka1 = urovenKommunikacii
                                                                        If (Math.Abs(pointptas12(1) - dopstroka1 - pointptas13) < 2) And (Math.Abs(pointptas12(0) - ptelip11(0)) < 2) Then
                                                                            ReDim newptaa21(2)
                                                                            newptaa21(0) = pointptas12(0)
                                                                            ' The measured point lies one radius below the
                                                                            ' ellipse start point, and the ellipse is then
                                                                            ' treated as a circle of that radius.
                                                                            newptaa21(1) = pointptas12(1) - pointptas13 / 2
                                                                            ' The product of the two dot products is negative
                                                                            ' only when the foot of the perpendicular falls
                                                                            ' strictly between the hole's ends. For a hole from
                                                                            ' (0, 0) to (10, 0) and a point (4, 3), this gives
                                                                            ' 40 * -60 < 0, which is inside, while a point at X
                                                                            ' 12 gives 120 * 20 > 0 and is skipped.
                                                                            If ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas1(1)) * (pointptas2(1) - pointptas1(1))) * ((newptaa21(0) - pointptas2(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas2(1)) * (pointptas2(1) - pointptas1(1))) < 0 Then
                                                                                dkab = array1(j222, 3)
                                                                                ReDim newptaa22(2)
                                                                                ' tproj is the position of the foot along the hole,
                                                                                ' from 0 to 1. In the example it is 40 / 100 = 0.4,
                                                                                ' which puts the foot at (4, 0).
                                                                                tproj = ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (pointptas2(1) - pointptas1(1)) * (newptaa21(1) - pointptas1(1))) / ((pointptas2(0) - pointptas1(0)) ^ 2 + (pointptas2(1) - pointptas1(1)) ^ 2)
                                                                                newptaa22(0) = pointptas1(0) + tproj * (pointptas2(0) - pointptas1(0))
                                                                                newptaa22(1) = pointptas1(1) + tproj * (pointptas2(1) - pointptas1(1))
                                                                                ' The centre distance minus the ellipse radius and
                                                                                ' half the hole width. A negative result means the
                                                                                ' two overlap.
                                                                                rasst = Math.Sqrt((newptaa22(0) - newptaa21(0)) ^ 2 + (newptaa22(1) - newptaa21(1)) ^ 2) - pointptas13 / 2 - dkab / 2
                                                                                If diff1 > rasst Then
                                                                                    diff1 = rasst
                                                                                    ' An overlap is shown as 0.00, but the end points
                                                                                    ' below are still built from the raw rasst.
                                                                                    If diff1 < 0 Then diff1 = 0
                                                                                    Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 100, "0.00")
                                                                                    ReDim newptaa151(2)
                                                                                    ReDim newptaa152(2)
                                                                                    ' The end points lie on the line from the foot to
                                                                                    ' the measured point. newptaa151 is at rasst plus
                                                                                    ' half the width from the foot, which is the
                                                                                    ' utility's surface, and newptaa152 is at half the
                                                                                    ' width, which is the hole's surface. Since the
                                                                                    ' divisor is the full centre distance, the span
                                                                                    ' between them equals rasst.
                                                                                    newptaa151(0) = newptaa22(0) - (rasst + dkab / 2) * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2 + pointptas13 / 2)
                                                                                    newptaa151(1) = newptaa22(1) - (rasst + dkab / 2) * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2 + pointptas13 / 2)
                                                                                    newptaa152(0) = newptaa22(0) - dkab / 2 * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2 + pointptas13 / 2)
                                                                                    newptaa152(1) = newptaa22(1) - dkab / 2 * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2 + pointptas13 / 2)
                                                                                    Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa151
                                                                                    Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa152
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If
                                                                ' A pipe is measured from its centre: its top minus
                                                                ' half its diameter, which is its level plus d11/2.
                                                                ' Its radius is then taken off the distance.
                                                                If tipkom = "1) Труба" Or tipkom = "2) Труба с футляром" Then
                                                                    ReDim newptaa23(2)
                                                                    newptaa23(0) = ptelip11(0)
                                                                    newptaa23(1) = urovenKommunikacii + d11
                                                                    dtrub = d11
                                                                    niz1 = urovenKommunikacii
                                                                    ReDim newptaa21(2)
                                                                    newptaa21(0) = newptaa23(0)
                                                                    newptaa21(1) = newptaa23(1) - dtrub / 2
                                                                    If ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas1(1)) * (pointptas2(1) - pointptas1(1))) * ((newptaa21(0) - pointptas2(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas2(1)) * (pointptas2(1) - pointptas1(1))) < 0 Then
                                                                        dkab = array1(j222, 3)
                                                                        ReDim newptaa22(2)
                                                                        tproj = ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (pointptas2(1) - pointptas1(1)) * (newptaa21(1) - pointptas1(1))) / ((pointptas2(0) - pointptas1(0)) ^ 2 + (pointptas2(1) - pointptas1(1)) ^ 2)
                                                                        newptaa22(0) = pointptas1(0) + tproj * (pointptas2(0) - pointptas1(0))
                                                                        newptaa22(1) = pointptas1(1) + tproj * (pointptas2(1) - pointptas1(1))
                                                                        ' Example: a hole from (0, 0) to (10, 0) with width
                                                                        ' 1 and a pipe with level 2.5 and diameter 1 at X 4.
                                                                        ' The centre is (4, 3), the foot is (4, 0), and
                                                                        ' rasst = 3 - 0.5 - 0.5 = 2, shown as '2.00' at
                                                                        ' scale 100. Columns 4 and 5 get (4, 2.5) and (4,
                                                                        ' 0.5).
                                                                        rasst = Math.Sqrt((newptaa22(0) - newptaa21(0)) ^ 2 + (newptaa22(1) - newptaa21(1)) ^ 2) - dtrub / 2 - dkab / 2
                                                                        If diff1 > rasst Then
                                                                            diff1 = rasst
                                                                            If diff1 < 0 Then diff1 = 0
                                                                            Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 100, "0.00")
                                                                            ReDim newptaa151(2)
                                                                            ReDim newptaa152(2)
                                                                            newptaa151(0) = newptaa22(0) - (rasst + dkab / 2) * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2 + dtrub / 2)
                                                                            newptaa151(1) = newptaa22(1) - (rasst + dkab / 2) * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2 + dtrub / 2)
                                                                            newptaa152(0) = newptaa22(0) - dkab / 2 * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2 + dtrub / 2)
                                                                            newptaa152(1) = newptaa22(1) - dkab / 2 * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2 + dtrub / 2)
                                                                            Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa151
                                                                            Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa152
                                                                        End If
                                                                    End If
                                                                End If
                                                                If tipkom = "3) Сооружение" Or tipkom = "7) Кабели и телефоны №4" Then
                                                                    ' Above the hole line, the lower face is the
                                                                    ' nearest one. Structures and №4 cables are
                                                                    ' therefore measured from their base, with d11 reset
                                                                    ' to 0, rather than from the top used when the
                                                                    ' utility lies below.
                                                                    d11 = 0
                                                                    shir1 = attributesDC11(16).value
                                                                    If tipkom = "7) Кабели и телефоны №4" Then shir1 = attributesDC11(12).value
                                                                    ' The base is sampled at three points: the left end,
                                                                    ' the middle and the right end, spread over the
                                                                    ' width. For example, a width of 4 at X 4 gives 2, 4
                                                                    ' and 6. A point whose foot falls outside the hole
                                                                    ' is skipped.
                                                                    For kt = 0 To 2
                                                                        ReDim newptaa24(2)
                                                                        If kt = 0 Then
                                                                            newptaa24(0) = ptelip11(0) - shir1 / 2
                                                                            newptaa24(1) = urovenKommunikacii + d11
                                                                        End If
                                                                        If kt = 1 Then
                                                                            newptaa24(0) = ptelip11(0)
                                                                            newptaa24(1) = urovenKommunikacii + d11
                                                                        End If
                                                                        If kt = 2 Then
                                                                            newptaa24(0) = ptelip11(0) + shir1 / 2
                                                                            newptaa24(1) = urovenKommunikacii + d11
                                                                        End If
                                                                        ReDim newptaa21(2)
                                                                        newptaa21(0) = newptaa24(0)
                                                                        newptaa21(1) = newptaa24(1)
                                                                        If ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas1(1)) * (pointptas2(1) - pointptas1(1))) * ((newptaa21(0) - pointptas2(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas2(1)) * (pointptas2(1) - pointptas1(1))) < 0 Then
                                                                            dkab = array1(j222, 3)
                                                                            ReDim newptaa22(2)
                                                                            tproj = ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (pointptas2(1) - pointptas1(1)) * (newptaa21(1) - pointptas1(1))) / ((pointptas2(0) - pointptas1(0)) ^ 2 + (pointptas2(1) - pointptas1(1)) ^ 2)
                                                                            newptaa22(0) = pointptas1(0) + tproj * (pointptas2(0) - pointptas1(0))
                                                                            newptaa22(1) = pointptas1(1) + tproj * (pointptas2(1) - pointptas1(1))
                                                                            ' The sampled points lie on the utility's face, so
                                                                            ' only half the hole width is taken off.
                                                                            rasst = Math.Sqrt((newptaa22(0) - newptaa21(0)) ^ 2 + (newptaa22(1) - newptaa21(1)) ^ 2) - dkab / 2
                                                                            If diff1 > rasst Then
                                                                                diff1 = rasst
                                                                                If diff1 < 0 Then diff1 = 0
                                                                                Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 100, "0.00")
                                                                                ReDim newptaa151(2)
                                                                                ReDim newptaa152(2)
                                                                                ' Because rasst plus half the width equals the full
                                                                                ' distance here, newptaa151 comes out at the sampled
                                                                                ' point itself and newptaa152 on the hole's surface.
                                                                                newptaa151(0) = newptaa22(0) - (rasst + dkab / 2) * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2)
                                                                                newptaa151(1) = newptaa22(1) - (rasst + dkab / 2) * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2)
                                                                                newptaa152(0) = newptaa22(0) - dkab / 2 * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2)
                                                                                newptaa152(1) = newptaa22(1) - dkab / 2 * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2)
                                                                                Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa151
                                                                                Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa152
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If
                                                                ' Cables 1 to 3 above the hole are measured from the
                                                                ' single point at their level, with no height of
                                                                ' their own.
                                                                If tipkom = "4) Кабели и телефоны №1" Or tipkom = "5) Кабели и телефоны №2" Or tipkom = "6) Кабели и телефоны №3" Then
                                                                    d11 = 0
                                                                    ReDim newptaa23(2)
                                                                    newptaa23(0) = ptelip11(0)
                                                                    newptaa23(1) = urovenKommunikacii + d11
                                                                    ReDim newptaa21(2)
                                                                    newptaa21(0) = newptaa23(0)
                                                                    newptaa21(1) = newptaa23(1)
                                                                    If ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas1(1)) * (pointptas2(1) - pointptas1(1))) * ((newptaa21(0) - pointptas2(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas2(1)) * (pointptas2(1) - pointptas1(1))) < 0 Then
                                                                        dkab = array1(j222, 3)
                                                                        ReDim newptaa22(2)
                                                                        tproj = ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (pointptas2(1) - pointptas1(1)) * (newptaa21(1) - pointptas1(1))) / ((pointptas2(0) - pointptas1(0)) ^ 2 + (pointptas2(1) - pointptas1(1)) ^ 2)
                                                                        newptaa22(0) = pointptas1(0) + tproj * (pointptas2(0) - pointptas1(0))
                                                                        newptaa22(1) = pointptas1(1) + tproj * (pointptas2(1) - pointptas1(1))
                                                                        rasst = Math.Sqrt((newptaa22(0) - newptaa21(0)) ^ 2 + (newptaa22(1) - newptaa21(1)) ^ 2) - dkab / 2
                                                                        If diff1 > rasst Then
                                                                            diff1 = rasst
                                                                            If diff1 < 0 Then diff1 = 0
                                                                            Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 100, "0.00")
                                                                            ReDim newptaa151(2)
                                                                            ReDim newptaa152(2)
                                                                            newptaa151(0) = newptaa22(0) - (rasst + dkab / 2) * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2)
                                                                            newptaa151(1) = newptaa22(1) - (rasst + dkab / 2) * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2)
                                                                            newptaa152(0) = newptaa22(0) - dkab / 2 * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2)
                                                                            newptaa152(1) = newptaa22(1) - dkab / 2 * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2)
                                                                            Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa151
                                                                            Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa152
                                                                        End If
                                                                    End If
                                                                End If
                                                            Else
                                                                ' The utility lies below the hole line. Each type is
                                                                ' now measured from its upper face.
                                                                ReDim newptaa15(2)
                                                                newptaa15(0) = ptelip11(0)
                                                                newptaa15(1) = pointptas2(1) - (pointptas2(1) - pointptas1(1)) * (pointptas2(0) - newptaa15(0)) / (pointptas2(0) - pointptas1(0))
                                                                ' Below the hole, an '8) Пусто' utility is handled
                                                                ' exactly as above it, from the matching ellipse
                                                                ' treated as a circle.
                                                                If tipkom = "8) Пусто" Then
                                                                    For ii11 = 0 To ii - 1
                                                                        ReDim pointptas12(2)
                                                                        pointptas12 = array2(ii11, 0)
                                                                        pointptas13 = array2(ii11, 1) * 2
                                                                        dopstroka1 = urovenKommunikacii
                                                                        If (Math.Abs(pointptas12(1) - dopstroka1 - pointptas13) < 2) And (Math.Abs(pointptas12(0) - ptelip11(0)) < 2) Then
                                                                            ReDim newptaa21(2)
                                                                            newptaa21(0) = pointptas12(0)
                                                                            newptaa21(1) = pointptas12(1) - pointptas13 / 2
                                                                            If ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas1(1)) * (pointptas2(1) - pointptas1(1))) * ((newptaa21(0) - pointptas2(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas2(1)) * (pointptas2(1) - pointptas1(1))) < 0 Then
                                                                                dkab = array1(j222, 3)
                                                                                ReDim newptaa22(2)
                                                                                tproj = ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (pointptas2(1) - pointptas1(1)) * (newptaa21(1) - pointptas1(1))) / ((pointptas2(0) - pointptas1(0)) ^ 2 + (pointptas2(1) - pointptas1(1)) ^ 2)
                                                                                newptaa22(0) = pointptas1(0) + tproj * (pointptas2(0) - pointptas1(0))
                                                                                newptaa22(1) = pointptas1(1) + tproj * (pointptas2(1) - pointptas1(1))
                                                                                rasst = Math.Sqrt((newptaa22(0) - newptaa21(0)) ^ 2 + (newptaa22(1) - newptaa21(1)) ^ 2) - pointptas13 / 2 - dkab / 2
                                                                                If diff1 > rasst Then
                                                                                    diff1 = rasst
                                                                                    If diff1 < 0 Then diff1 = 0
                                                                                    Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 100, "0.00")
                                                                                    ReDim newptaa151(2)
                                                                                    ReDim newptaa152(2)
                                                                                    newptaa151(0) = newptaa22(0) - (rasst + dkab / 2) * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2 + pointptas13 / 2)
                                                                                    newptaa151(1) = newptaa22(1) - (rasst + dkab / 2) * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2 + pointptas13 / 2)
                                                                                    newptaa152(0) = newptaa22(0) - dkab / 2 * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2 + pointptas13 / 2)
                                                                                    newptaa152(1) = newptaa22(1) - dkab / 2 * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2 + pointptas13 / 2)
                                                                                    Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa151
                                                                                    Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa152
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If
                                                                ' The pipe centre is found as above. d11 is still
                                                                ' the diameter chosen in the crossing test for this
                                                                ' hole, so a pipe is measured from its centre on
                                                                ' either side of the hole.
                                                                If tipkom = "1) Труба" Or tipkom = "2) Труба с футляром" Then
                                                                    ReDim newptaa23(2)
                                                                    newptaa23(0) = ptelip11(0)
                                                                    newptaa23(1) = urovenKommunikacii + d11
                                                                    dtrub = d11
                                                                    niz1 = urovenKommunikacii
                                                                    ReDim newptaa21(2)
                                                                    newptaa21(0) = newptaa23(0)
                                                                    newptaa21(1) = newptaa23(1) - dtrub / 2
                                                                    If ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas1(1)) * (pointptas2(1) - pointptas1(1))) * ((newptaa21(0) - pointptas2(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas2(1)) * (pointptas2(1) - pointptas1(1))) < 0 Then
                                                                        dkab = array1(j222, 3)
                                                                        ReDim newptaa22(2)
                                                                        tproj = ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (pointptas2(1) - pointptas1(1)) * (newptaa21(1) - pointptas1(1))) / ((pointptas2(0) - pointptas1(0)) ^ 2 + (pointptas2(1) - pointptas1(1)) ^ 2)
                                                                        newptaa22(0) = pointptas1(0) + tproj * (pointptas2(0) - pointptas1(0))
                                                                        newptaa22(1) = pointptas1(1) + tproj * (pointptas2(1) - pointptas1(1))
                                                                        rasst = Math.Sqrt((newptaa22(0) - newptaa21(0)) ^ 2 + (newptaa22(1) - newptaa21(1)) ^ 2) - dtrub / 2 - dkab / 2
                                                                        If diff1 > rasst Then
                                                                            diff1 = rasst
                                                                            If diff1 < 0 Then diff1 = 0
                                                                            Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 100, "0.00")
                                                                            ReDim newptaa151(2)
                                                                            ReDim newptaa152(2)
                                                                            newptaa151(0) = newptaa22(0) - (rasst + dkab / 2) * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2 + dtrub / 2)
                                                                            newptaa151(1) = newptaa22(1) - (rasst + dkab / 2) * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2 + dtrub / 2)
                                                                            newptaa152(0) = newptaa22(0) - dkab / 2 * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2 + dtrub / 2)
                                                                            newptaa152(1) = newptaa22(1) - dkab / 2 * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2 + dtrub / 2)
                                                                            Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa151
                                                                            Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa152
                                                                        End If
                                                                    End If
                                                                End If
                                                                ' Below the hole line, the upper face is the
                                                                ' nearest one. A structure is measured at base plus
                                                                ' property 18 and a №4 cable at base plus 0.1. The
                                                                ' width comes from property 16, or property 12 for
                                                                ' №4.
                                                                If tipkom = "3) Сооружение" Or tipkom = "7) Кабели и телефоны №4" Then
                                                                    d11 = attributesDC11(18).value
                                                                    shir1 = attributesDC11(16).value
                                                                    If tipkom = "7) Кабели и телефоны №4" Then
                                                                        shir1 = attributesDC11(12).value
                                                                        d11 = 0.1
                                                                    End If
                                                                    ' The same three-point sampling as above the hole,
                                                                    ' here along the upper face at the level plus d11.
                                                                    For kt = 0 To 2
                                                                        ReDim newptaa24(2)
                                                                        If kt = 0 Then
                                                                            newptaa24(0) = ptelip11(0) - shir1 / 2
                                                                            newptaa24(1) = urovenKommunikacii + d11
                                                                        End If
                                                                        If kt = 1 Then
                                                                            newptaa24(0) = ptelip11(0)
                                                                            newptaa24(1) = urovenKommunikacii + d11
                                                                        End If
                                                                        If kt = 2 Then
                                                                            newptaa24(0) = ptelip11(0) + shir1 / 2
                                                                            newptaa24(1) = urovenKommunikacii + d11
                                                                        End If
                                                                        ReDim newptaa21(2)
                                                                        newptaa21(0) = newptaa24(0)
                                                                        newptaa21(1) = newptaa24(1)
                                                                        If ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas1(1)) * (pointptas2(1) - pointptas1(1))) * ((newptaa21(0) - pointptas2(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas2(1)) * (pointptas2(1) - pointptas1(1))) < 0 Then
                                                                            dkab = array1(j222, 3)
                                                                            ReDim newptaa22(2)
                                                                            tproj = ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (pointptas2(1) - pointptas1(1)) * (newptaa21(1) - pointptas1(1))) / ((pointptas2(0) - pointptas1(0)) ^ 2 + (pointptas2(1) - pointptas1(1)) ^ 2)
                                                                            newptaa22(0) = pointptas1(0) + tproj * (pointptas2(0) - pointptas1(0))
                                                                            newptaa22(1) = pointptas1(1) + tproj * (pointptas2(1) - pointptas1(1))
                                                                            rasst = Math.Sqrt((newptaa22(0) - newptaa21(0)) ^ 2 + (newptaa22(1) - newptaa21(1)) ^ 2) - dkab / 2
                                                                            If diff1 > rasst Then
                                                                                diff1 = rasst
                                                                                If diff1 < 0 Then diff1 = 0
                                                                                Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 100, "0.00")
                                                                                ReDim newptaa151(2)
                                                                                ReDim newptaa152(2)
                                                                                newptaa151(0) = newptaa22(0) - (rasst + dkab / 2) * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2)
                                                                                newptaa151(1) = newptaa22(1) - (rasst + dkab / 2) * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2)
                                                                                newptaa152(0) = newptaa22(0) - dkab / 2 * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2)
                                                                                newptaa152(1) = newptaa22(1) - dkab / 2 * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2)
                                                                                Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa151
                                                                                Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa152
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If
                                                                ' Cables 1 to 3 below the hole are measured from
                                                                ' their level plus 0.1. For example, a level of -3
                                                                ' under a hole at 0 with width 1 gives 2.9 - 0.5 =
                                                                ' 2.4.
                                                                If tipkom = "4) Кабели и телефоны №1" Or tipkom = "5) Кабели и телефоны №2" Or tipkom = "6) Кабели и телефоны №3" Then
                                                                    d11 = 0.1
                                                                    ReDim newptaa23(2)
                                                                    newptaa23(0) = ptelip11(0)
                                                                    newptaa23(1) = urovenKommunikacii + d11
                                                                    ReDim newptaa21(2)
                                                                    newptaa21(0) = newptaa23(0)
                                                                    newptaa21(1) = newptaa23(1)
                                                                    If ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas1(1)) * (pointptas2(1) - pointptas1(1))) * ((newptaa21(0) - pointptas2(0)) * (pointptas2(0) - pointptas1(0)) + (newptaa21(1) - pointptas2(1)) * (pointptas2(1) - pointptas1(1))) < 0 Then
                                                                        dkab = array1(j222, 3)
                                                                        ReDim newptaa22(2)
                                                                        tproj = ((newptaa21(0) - pointptas1(0)) * (pointptas2(0) - pointptas1(0)) + (pointptas2(1) - pointptas1(1)) * (newptaa21(1) - pointptas1(1))) / ((pointptas2(0) - pointptas1(0)) ^ 2 + (pointptas2(1) - pointptas1(1)) ^ 2)
                                                                        newptaa22(0) = pointptas1(0) + tproj * (pointptas2(0) - pointptas1(0))
                                                                        newptaa22(1) = pointptas1(1) + tproj * (pointptas2(1) - pointptas1(1))
                                                                        rasst = Math.Sqrt((newptaa22(0) - newptaa21(0)) ^ 2 + (newptaa22(1) - newptaa21(1)) ^ 2) - dkab / 2
                                                                        If diff1 > rasst Then
                                                                            diff1 = rasst
                                                                            If diff1 < 0 Then diff1 = 0
                                                                            Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(diff1 * tocnost / 100, "0.00")
                                                                            ReDim newptaa151(2)
                                                                            ReDim newptaa152(2)
                                                                            newptaa151(0) = newptaa22(0) - (rasst + dkab / 2) * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2)
                                                                            newptaa151(1) = newptaa22(1) - (rasst + dkab / 2) * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2)
                                                                            newptaa152(0) = newptaa22(0) - dkab / 2 * (newptaa22(0) - newptaa21(0)) / (rasst + dkab / 2)
                                                                            newptaa152(1) = newptaa22(1) - dkab / 2 * (newptaa22(1) - newptaa21(1)) / (rasst + dkab / 2)
                                                                            Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa151
                                                                            Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = newptaa152
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If

                                                    Next
                                                Catch ex As Exception

                                                End Try


                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' The rows are sorted by X and appended as kind 1, carrying the file name
                        ' that groups them into one section of the table.
                        Try
                            Профиль_Габарит.DataGridView1.Sort(Профиль_Габарит.DataGridView1.Columns(3), System.ComponentModel.ListSortDirection.Ascending)

                            For j = 0 To Профиль_Габарит.DataGridView1.RowCount - 1
                                matr1(yy, 0) = 1
                                matr1(yy, 1) = Профиль_Габарит.DataGridView1.Item(0, j).Tag
                                matr1(yy, 2) = Профиль_Габарит.DataGridView1.Item(0, j).Value
                                matr1(yy, 3) = Профиль_Габарит.DataGridView1.Item(1, j).Value
                                ' Sections are keyed by this name alone, so consecutive
                                ' closed-crossing files with the same name end up in one section.
                                matr1(yy, 4) = name1
                                yy = yy + 1
                            Next
                        Catch ex As Exception

                        End Try
                        ' The drawing is closed before the next file is opened.
                        Activdoc.Close(Nothing)


                    End If
                Next
                ' sbor is passed into every FunCADplus call and decides here whether AutoCAD is
                ' shut down or left open and shown.
                Try
                    If sbor = 1 Then AcadApp.Quit() Else AcadApp.Visible = True
                Catch ex As Exception

                End Try




                ' PerformStep never moves past Maximum, so these extra steps simply leave the bar
                ' full before Form4 is closed.
                For i = 0 To 200
                    Form4.ProgressBar1.PerformStep()
                Next
                Try
                    Form4.Close()
                Catch ex As Exception

                End Try
                ' Word is used only when at least one utility was found in any of the drawings.
                If yy > 0 Then
                    ' Word is driven late-bound through Object variables, so its members are
                    ' resolved only at run time.
                    Dim wordApp = New Object()
                    Try
                        Dim tabl1 = New Object()
                        Dim oDoc11 = New Object()
                        ' kol_vo_stran becomes 1 only when this run had to start Word itself. That
                        ' decides whether Word is quit when the user cancels the save.
                        Dim kol_vo_stran As Integer = 0
                        Try
                            ' The template is looked for first at the path from
                            ' Кабель_основная.put1 and then in the 'Файлы' folder beside the
                            ' program. It is opened and later saved under a new name.
                            If System.IO.File.Exists(Кабель_основная.put1 & "Ведомость пересечений КЛ.docx") = True Then
                                Try
                                    ' GetObject attaches to a Word instance that is already
                                    ' running. When none is running it throws, and a new instance
                                    ' is created instead.
                                    wordApp = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    wordApp = CreateObject("Word.Application")
                                    kol_vo_stran = 1
                                End Try


                                oDoc11 = wordApp.Documents.Open(Кабель_основная.put1 & "Ведомость пересечений КЛ.docx")

                            Else
                                If System.IO.File.Exists(Application.StartupPath & "\Файлы\Ведомость пересечений КЛ.docx") = True Then
                                    Try
                                        wordApp = GetObject(, "Word.Application")
                                    Catch ex As Exception
                                        wordApp = CreateObject("Word.Application")
                                        kol_vo_stran = 1
                                    End Try


                                    oDoc11 = wordApp.Documents.Open(Application.StartupPath & "\Файлы\Ведомость пересечений КЛ.docx")

                                Else
                                    ' With no template in either place, the run ends at label 1
                                    ' without producing a document.
                                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                                    GoTo 1
                                End If
                            End If
                        Catch ex As Exception
                            ' Any failure while attaching to Word or opening the template shows
                            ' this message and ends at label 1.
                            MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                            GoTo 1
                        End Try

                        ' Word stays hidden while the table is filled, and it is shown again on
                        ' every path that follows.
                        wordApp.Visible = False

                        SaveFileDialog1.FileName = "Ведомость пересечений"
                        SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                        ' Cancelling the save closes the template without filling it.
                        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Try
                                ' thread1 runs Кабель_основная.startForm1 while the table is
                                ' filled, and it is aborted once the document is saved. Its start
                                ' is wrapped in a Try, so a failure there does not stop the
                                ' output.
                                thread1 = New Thread(AddressOf Кабель_основная.startForm1)

                                thread1.Start()
                            Catch ex As Exception

                            End Try
                            ' strokaTabl is the next table row to fill; row 1 of the template table is
                            ' the header. nomer numbers the top-level entries and razd the entries
                            ' inside a trenchless section. prazd holds the file name of the
                            ' section being filled.
                            Dim strokaTabl = 2
                            ' The first table of the template is filled. Its first row is kept as
                            ' the header, which is why strokaTabl starts at 2.
                            tabl1 = oDoc11.Tables(1)
                            Dim nomer = 0
                            Dim razd As Integer = 1
                            Dim prazd = ""
                            ' Example: a trace row, two rows of closed-crossing file A, then
                            ' another trace row give '1.', a merged heading 'A', '2.1.', '2.2.'
                            ' and '3.', in table rows 2 to 6.
                            For j = 0 To yy - 1
                                ' strokaTabl grows by one at a time, so at most one row is ever missing
                                ' and a single Rows.Add is enough.
                                If strokaTabl > tabl1.Rows.Count Then
                                    tabl1.Rows.Add()
                                End If
                                ' A trace-profile row becomes a plain numbered entry. Columns 2 to
                                ' 4 get the marker range, the utility name and the clearance.
                                If matr1(j, 0) = 0 Then
                                    nomer = nomer + 1
                                    tabl1.Cell(strokaTabl, 1).Range.Text = CStr(nomer) & "."
                                    tabl1.Cell(strokaTabl, 2).Range.Text = matr1(j, 1)
                                    tabl1.Cell(strokaTabl, 3).Range.Text = matr1(j, 2)
                                    tabl1.Cell(strokaTabl, 4).Range.Text = matr1(j, 3)
                                    ' Clearing prazd means that a closed-crossing row coming after
                                    ' a trace row always opens a new section, even for a file
                                    ' already shown.
                                    prazd = ""
                                Else
                                    ' The first closed-crossing row after a trace row or at the
                                    ' start opens a section. It takes the next top-level number
                                    ' and writes the file name into column 3 of a heading row.
                                    If prazd = "" Then
                                        razd = 1
                                        nomer = nomer + 1
                                        tabl1.Cell(strokaTabl, 3).Range.Text = matr1(j, 4)
                                        strokaTabl = strokaTabl + 1


                                        If strokaTabl > tabl1.Rows.Count Then
                                            tabl1.Rows.Add()
                                        End If
                                        Try
                                            ' The heading row's four cells are merged into one. If
                                            ' the merge fails, the heading stays as written in
                                            ' column 3.
                                            Dim yacheika = tabl1.Cell(strokaTabl - 1, 1)
                                            yacheika.Merge(tabl1.Cell(strokaTabl - 1, 4))

                                        Catch ex As Exception

                                        End Try


                                        ' The first entry of the section is numbered 'n.1.' on the
                                        ' row after the heading.
                                        tabl1.Cell(strokaTabl, 1).Range.Text = CStr(nomer) & "." & CStr(razd) & "."

                                        tabl1.Cell(strokaTabl, 2).Range.Text = matr1(j, 1)
                                        tabl1.Cell(strokaTabl, 3).Range.Text = matr1(j, 2)
                                        tabl1.Cell(strokaTabl, 4).Range.Text = matr1(j, 3)

                                        razd = razd + 1
                                        ' prazd remembers the section's file name, so the
                                        ' following rows of the same file continue the section.
                                        prazd = matr1(j, 4)
                                    Else

                                        ' A further row of the same file continues the section
                                        ' with the next 'n.razd.' number.
                                        If prazd = matr1(j, 4) Then


                                            tabl1.Cell(strokaTabl, 1).Range.Text = CStr(nomer) & "." & CStr(razd) & "."

                                            tabl1.Cell(strokaTabl, 2).Range.Text = matr1(j, 1)
                                            tabl1.Cell(strokaTabl, 3).Range.Text = matr1(j, 2)
                                            tabl1.Cell(strokaTabl, 4).Range.Text = matr1(j, 3)

                                            razd = razd + 1
                                        Else
                                            ' A row of a different closed-crossing file closes the
                                            ' current section and opens a new one, with its own
                                            ' heading and numbering from 1.
                                            razd = 1
                                            nomer = nomer + 1
                                            tabl1.Cell(strokaTabl, 3).Range.Text = matr1(j, 4)
                                            strokaTabl = strokaTabl + 1


                                            If strokaTabl > tabl1.Rows.Count Then
                                                tabl1.Rows.Add()
                                            End If
                                            Try
                                                Dim yacheika = tabl1.Cell(strokaTabl - 1, 1)
                                                yacheika.Merge(tabl1.Cell(strokaTabl - 1, 4))

                                            Catch ex As Exception

                                            End Try


                                            tabl1.Cell(strokaTabl, 1).Range.Text = CStr(nomer) & "." & CStr(razd) & "."

                                            tabl1.Cell(strokaTabl, 2).Range.Text = matr1(j, 1)
                                            tabl1.Cell(strokaTabl, 3).Range.Text = matr1(j, 2)
                                            tabl1.Cell(strokaTabl, 4).Range.Text = matr1(j, 3)

                                            razd = razd + 1
                                            prazd = matr1(j, 4)
                                        End If
                                    End If

                                End If

                                ' Every matr1 row uses one table row, and a section start uses one
                                ' more for its heading.
                                strokaTabl = strokaTabl + 1

                            Next
                            ' The stamp is filled after the table, inside a Try, so a failure
                            ' there still lets the document be saved.
                            Try
                                Кабель_основная.SHTAMPZapoln(oDoc11, 1)
                            Catch ex As Exception

                            End Try

                            ' The filled document is saved under the chosen name, and the template
                            ' file it was opened from is left as it was.
                            oDoc11.SaveAs(SaveFileDialog1.FileName)
                            oDoc11.Activate()


                            wordApp.Visible = True
                            Try
                                ' The thread started for the fill is stopped once the document is
                                ' saved.
                                thread1.Abort()
                            Catch ex As Exception

                            End Try
                            MsgBox("Ведомость пересечений СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + TopMostMsg, "Сообщение")
                        Else
                            ' On cancel the template is closed, and Word is shown again or quit
                            ' when this run started it.
                            oDoc11.Close()

                            wordApp.Visible = True
                            If kol_vo_stran = 1 Then
                                wordApp.Quit()
                            End If
                        End If
                    Catch ex As Exception
                        ' Any failure while filling or saving stops thread1, shows Word again and
                        ' reports the exception message. Each step has its own Try so one failure
                        ' does not block the next.
                        Try
                            thread1.Abort()
                        Catch ex1 As Exception

                        End Try
                        Try
                            wordApp.Visible = True
                        Catch ex1 As Exception

                        End Try
                        MsgBox("Ошибка при формировании ведомости пересечений: " & ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                    End Try

                Else
                    ' No utility was found in any chosen drawing, so no document is made.
                    MsgBox("В данных профилях нет коммуникаций!!!", MsgBoxStyle.Information + TopMostMsg, "Сообщение")

                End If
            End If

        Catch ex As Exception

        End Try
1:
        ' Label 1 is reached on every path: a normal end, a declined confirmation, a cancelled
        ' dialog, an abort from FunCADplus, a missing template or an exception. thread1 may never
        ' have been started, which is why its Abort sits in a Try.
        Try
            thread1.Abort()
        Catch ex As Exception

        End Try
        Try
            Form4.Close()
        Catch ex As Exception

        End Try
        Try
            ' AutoCAD is made visible again even if it was hidden during the run. When it has
            ' already been quit, the call fails and is ignored.
            AcadApp.Visible = True
        Catch ex As Exception

        End Try
        Try
            Профиль_Габарит.Close()
        Catch ex As Exception

        End Try
        ' Ends the handler after the cleanup steps. Each of them sits in its own Try, so none can
        ' stop the others.
        Exit Sub
    End Sub
End Class

' Handles the confirm button of a form that works in one of two modes, chosen by whether GNBHandle
' is empty. With no handle it builds a new closed-crossing profile drawing: it confirms with the
' user, checks the ground levels and length, gets AutoCAD through Кабель_основная.FunCADplus, asks
' for a save path, opens a template, fits the template's blocks and lines to the entered values,
' and saves. With a handle it reads the referenced drawing object from Activdoc0 and fills the
' Профиль_земля grid so the ground profile can be edited there. Both modes share state held
' elsewhere: AcadApp, Профиль.Activdoc10, Первоначальная.SHABLON and Кабель_основная.ViborSh.
' Order matters: AutoCAD must be obtained before a template is opened, and the entry and exit
' points must be placed before the grid, lines and machine block that depend on them.
Imports System.Data.OleDb
Imports System.IO
Imports AxAcroPDFLib
Imports Microsoft.Office.Interop
Imports System.Data.SqlServerCe

Imports System.IO.File


Partial Public Class ПрофильГНБ_корректировка
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Nearly every step sits in its own Try with an empty Catch, so a failing step is skipped and
    ''' the next one still runs. Only the template-opening and saving blocks report an error and
    ''' stop; the outer Try swallows anything else silently.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try

            Dim proverka As Boolean
            ' An empty GNBHandle selects creation of a new profile drawing; any other value
            ' selects filling the ground-profile form for that existing object.
            proverka = GNBHandle = ""

            If proverka = True Then


                Dim result As MsgBoxResult
                Dim msg, title As String
                Dim buttons As MsgBoxStyle
                msg = "Вы уверены, что хотите СОЗДАТЬ профиль закрытого перехода???"
                buttons = MsgBoxStyle.YesNoCancel
                title = "Сообщение"
                result = MsgBox(msg, buttons + vbQuestion + TopMostMsg, title)

                ' Only Yes continues. The Abort and Ignore tests can never match a YesNoCancel
                ' box, but they are harmless.
                If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then
                    Exit Sub
                Else
                    Dim proverka5 As Boolean
                    Try
                        ' TextBox4 and TextBox7 hold the entry and exit ground levels and TextBox8
                        ' the crossing length; all three drive the geometry below, so creation
                        ' stops if any is blank.
                        proverka5 = TextBox4.Text = "" Or TextBox7.Text = "" Or TextBox8.Text = ""

                        If proverka5 = True Then
                            MsgBox("Заполните значения отметок земли и длину ЗП!!!!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try


                    'Получение AutoCAD
                    Dim ii = 0, INFOAutoCAD As Integer = 0

                    Кабель_основная.FunCADplus(INFOAutoCAD, AcadApp, ii)

                    Dim proverka2 As Boolean
                    ' FunCADplus fills AcadApp and sets INFOAutoCAD to 1 when no AutoCAD session
                    ' can be used, in which case nothing else happens.
                    proverka2 = INFOAutoCAD = 1
                    If proverka2 = True Then
                        Exit Sub
                    End If

                    ' A cancelled dialog ends the handler through the Exit Sub in the final Else,
                    ' before any template is opened.
                    SaveFileDialog1.FileName = "Профиль закрытого перехода"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"

                    Dim proverkaSTSAVE As Boolean

                    proverkaSTSAVE = SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK
                    If proverkaSTSAVE = True Then
                        Dim proverka0 As Boolean
                        ' An existing file is refused rather than overwritten, because SaveAs at
                        ' the end would otherwise replace it.
                        proverka0 = IO.File.Exists(SaveFileDialog1.FileName)

                        If proverka0 = True Then

                            MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                            Dim proverka1 As Boolean
                            ' ii is the flag FunCADplus returned; when it is 1 the AutoCAD
                            ' instance is quit before returning.
                            proverka1 = ii = 1
                            If proverka1 = True Then
                                AcadApp.Quit()
                            End If

                            Exit Sub


                        End If


                        Try
                            Dim proverkaSHABLON As Boolean
                            ' Template choice: SHABLON "0" uses the bundled file under the startup
                            ' folder. Otherwise VIBORshablon is called first so that ViborSh holds
                            ' the picked file. An empty pick falls back to "Профиль ГНБ.dwg" in
                            ' the SHABLON folder, and then to the bundled file. All of them are
                            ' opened read-only, which is why the result is written out with
                            ' SaveAs.
                            proverkaSHABLON = Первоначальная.SHABLON = "0"

                            If proverkaSHABLON = True Then

                                Профиль.Activdoc10 = AcadApp.Documents.Open(Application.StartupPath + "\Файлы\Профиль ГНБ.dwg", True)
                            Else

                                Кабель_основная.VIBORshablon(Первоначальная.SHABLON + "\", "Профиль закрытого перехода")

                                Dim proverkaShablonspec As Boolean
                                proverkaShablonspec = Кабель_основная.ViborSh = ""

                                If proverkaShablonspec = True Then

                                    Dim proverkaShablon1 As Boolean
                                    proverkaShablon1 = System.IO.File.Exists(Первоначальная.SHABLON + "\Профиль ГНБ.dwg")

                                    If proverkaShablon1 = True Then
                                        Профиль.Activdoc10 = AcadApp.Documents.Open(Первоначальная.SHABLON + "\Профиль ГНБ.dwg", True)
                                    Else
                                        Профиль.Activdoc10 = AcadApp.Documents.Open(Application.StartupPath + "\Файлы\Профиль ГНБ.dwg", True)
                                    End If
                                Else
                                    Профиль.Activdoc10 = AcadApp.Documents.Open(Кабель_основная.ViborSh, True)
                                End If
                            End If
                        Catch ex As Exception
                            ' Any failure while choosing or opening the template ends here, before
                            ' any drawing data is touched.
                            MsgBox("Нет доступа к ШАБЛОНАМ!!!!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End Try

                        ' maxot is the datum level the profile is measured from and vysotaSetki is the
                        ' grid height. A non-numeric level leaves them at 0 and 26, because the
                        ' conversion error is swallowed below.
                        Dim maxot As Integer = 0
                        Dim vysotaSetki As Integer = 26

                        Try
                            Dim Val_s As String = ""


                            Try

                                Try


                                    ' The higher level sets the datum 20 below itself, unless the
                                    ' levels differ by more than 10, in which case the datum is 10
                                    ' below the lower one. The grid height is then the higher
                                    ' level minus the datum plus 6. Example: 130 and 115 give
                                    ' maxot 130-20 = 110; the difference of 15 > 10 gives 115-10 =
                                    ' 105; vysotaSetki = 130-105+6 = 31.
                                    If CDbl(TextBox4.Text) > CDbl(TextBox7.Text) Then


                                        maxot = CInt(CDbl(TextBox4.Text)) - 20

                                        ' This difference converts each text straight to Integer,
                                        ' so fractional levels are rounded before subtracting,
                                        ' while the comparison above uses the full Double values.
                                        If CInt(TextBox4.Text) - CInt(TextBox7.Text) > 10 Then
                                            maxot = CInt(TextBox7.Text) - 10
                                        End If

                                        vysotaSetki = CInt(TextBox4.Text) - maxot + 6

                                    Else

                                        ' Equal levels also come here. For example, 120 and 120
                                        ' give maxot 100 and vysotaSetki 120-100+6 = 26, matching
                                        ' the default height.
                                        maxot = CInt(CDbl(TextBox7.Text)) - 20

                                        If CInt(TextBox7.Text) - CInt(TextBox4.Text) > 10 Then
                                            maxot = CInt(TextBox4.Text) - 10
                                        End If

                                        vysotaSetki = CInt(TextBox7.Text) - maxot + 6

                                    End If
                                Catch ex As Exception

                                End Try


                                Try
                                    Профиль.ComboBox12.Text = "1:100"
                                Catch ex As Exception

                                End Try
                                Try
                                    Профиль.ComboBox11.Text = "1:100"
                                Catch ex As Exception

                                End Try

                                ' The project code is written both into the drawing's custom
                                ' properties and onto the Профиль form, so the two stay in step.
                                Try
                                    Профиль.Activdoc10.SummaryInfo.SetCustomByKey("Шифр проекта", TextBox6.Text)

                                    Профиль.TextBox28.Text = TextBox6.Text
                                Catch ex As Exception

                                End Try
                                ' Str formats maxot with a leading space for positive numbers, so
                                ' the stored "Точка отсчета" text is " 100" rather than "100".
                                Try
                                    Профиль.Activdoc10.SummaryInfo.SetCustomByKey("Точка отсчета", Str(maxot))
                                    Профиль.Activdoc10.SummaryInfo.SetCustomByKey("Вариант скважины", ComboBox3.Text)


                                Catch ex As Exception

                                End Try

                                ' kolSKV starts at "1" and is then read from the drawing's
                                ' "Количество скважин" property before being shown on the Профиль
                                ' form.
                                Dim kolSKV As String = "1"
                                Профиль.Activdoc10.SummaryInfo.GetCustomByKey("Количество скважин", kolSKV)


                                Профиль.TextBox29.Text = kolSKV


                                ' The well table on Профиль is cleared and rebuilt with three rows
                                ' for well 1, each starting at "0"; only L0 to L2 are used.
                                Dim L0 As String = "0"
                                Dim L1 As String = "0"
                                Dim L2 As String = "0"
                                Dim L3 As String = "0"
                                Dim l4 As String = "0"
                                Dim l5 As String = "0"


                                Профиль.DataGridView2.RowCount = 0
                                Профиль.DataGridView2.RowCount = 3

                                Профиль.DataGridView2(0, 0).Value = "Строительство скв.№1"
                                Профиль.DataGridView2(1, 0).Value = L0
                                Профиль.DataGridView2(0, 1).Value = "Длина по обрезку скв.№1"
                                Профиль.DataGridView2(1, 1).Value = L1
                                Профиль.DataGridView2(0, 2).Value = "Длина труб скв.№1"
                                Профиль.DataGridView2(1, 2).Value = L2

                                Профиль.DataGridView2.CurrentCell = Nothing
                                Профиль.DataGridView2.ClearSelection()

                            Catch ex As Exception

                            End Try

                            Try
                                ' Every row of DataGridView8 whose third column is "Закрытый
                                ' переход" adds its second-column value to ComboBox9. The list is
                                ' not cleared first, and the current variant from ComboBox3 is
                                ' selected afterwards.
                                For i = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                    If Первоначальная_База.DataGridView8(2, i).Value = "Закрытый переход" Then
                                        Профиль.ComboBox9.Items.Add(Первоначальная_База.DataGridView8(1, i).Value)
                                    End If
                                Next
                                Профиль.ComboBox9.Text = ComboBox3.Text
                            Catch ex As Exception

                            End Try


                        Catch ex As Exception

                        End Try

                        Try

                            Dim attributes, props, loc As Object

                            Dim il1(2), il2(2) As Double

                            Dim proverkaArg As Boolean

                            ' The geometry is edited only when at least one of the five inputs
                            ' differs from 120, 120, 50, 1 and 2. With exactly those values, the
                            ' template is saved without any block or line changes.
                            proverkaArg = TextBox4.Text <> "120" Or TextBox7.Text <> "120" Or TextBox8.Text <> "50" Or TextBox2.Text <> "1" Or TextBox3.Text <> "2"

                            If proverkaArg = True Then

                                Dim perecher
                                perecher = Профиль.Activdoc10.ModelSpace

                                ' First pass: each "точка ГНБ" block is classed by its current X.
                                ' Between 0 and 16 it is the entry point; above 16 it is the exit
                                ' point. A block at X exactly 16, or at 0 or below, is left alone,
                                ' and il1 or il2 then stays at (0, 0) for the later steps.
                                For l = 0 To perecher.Count - 1
                                    Dim proverkatext1, proverkatext2 As Boolean
                                    proverkatext1 = perecher.Item(l).ObjectName = "AcDbBlockReference"
                                    If proverkatext1 = True Then
                                        proverkatext2 = perecher.Item(l).EffectiveName = "точка ГНБ"
                                        If proverkatext2 = True Then
                                            Dim blockeffref = perecher.Item(l)
                                            attributes = blockeffref.GetAttributes()
                                            props = blockeffref.GetDynamicBlockProperties()
                                            loc = blockeffref.Insertionpoint

                                            ' Move shifts by the vector from loc to il1, so the
                                            ' insertion point lands on il1. The first dynamic
                                            ' property takes the height above the datum and the
                                            ' first attribute takes the entry point number.
                                            ' Example: level 120 with maxot 100 gives il1 = (15,
                                            ' 20).
                                            If loc(0) > 0 And loc(0) < 16 Then
                                                il1(0) = 15
                                                il1(1) = CDbl(TextBox4.Text) - maxot
                                                blockeffref.Move(loc, il1)
                                                props(0).value = il1(1)
                                                attributes(0).Textstring = TextBox2.Text

                                            End If

                                            ' The exit point is placed the crossing length to the
                                            ' right of the entry at X 15. Example: length 50 and
                                            ' level 118 with maxot 100 give il2 = (65, 18).
                                            If loc(0) > 16 Then
                                                il2(0) = 15 + CDbl(TextBox8.Text)
                                                il2(1) = CDbl(TextBox7.Text) - maxot
                                                blockeffref.Move(loc, il2)
                                                props(0).value = il2(1)
                                                attributes(0).Textstring = TextBox3.Text
                                            End If

                                        End If
                                    End If

                                Next
                                ' Only the first "Машина ГНБ" block is deleted. Exit For stops the
                                ' loop right away, so no index past the removed item is read; a
                                ' fresh block is inserted after the grid is resized.
                                For l = 0 To perecher.Count - 1
                                    Dim proverkatext1, proverkatext2 As Boolean
                                    proverkatext1 = perecher.Item(l).ObjectName = "AcDbBlockReference"
                                    If proverkatext1 = True Then
                                        proverkatext2 = perecher.Item(l).EffectiveName = "Машина ГНБ"
                                        If proverkatext2 = True Then
                                            ' обновляем
                                            perecher.Item(l).delete()
                                            Exit For
                                        End If
                                    End If

                                Next
                                'зачищяем линии

                                Dim shirinaSetki As Integer = 0

                                ' Third pass, which relies on il1 and il2 from the first pass: it
                                ' stretches the ground line and resizes the grid, scale and sheet
                                ' border blocks.
                                For l = 0 To perecher.Count - 1

                                    Dim proverkaline As Boolean
                                    proverkaline = perecher.Item(l).ObjectName = "AcDbLine"

                                    If proverkaline = True Then

                                        Dim proverkalayer As Boolean
                                        proverkalayer = perecher.Item(l).Layer = "Профиль_Черные отметки"

                                        If proverkalayer = True Then
                                            Dim ilin1(2), ilin2(2) As Double

                                            ilin1 = perecher.Item(l).Startpoint
                                            ilin2 = perecher.Item(l).Endpoint
                                            Dim proverk1 As Boolean
                                            ' Only lines on the black-level layer that start right
                                            ' of X 0 are redrawn, from the entry point to the exit
                                            ' point; lines starting at X 0 or less keep their
                                            ' geometry.
                                            proverk1 = ilin1(0) > 0
                                            If proverk1 = True Then
                                                perecher.Item(l).Startpoint = il1
                                                perecher.Item(l).Endpoint = il2
                                            End If
                                        End If
                                    End If
                                    Dim proverkatext3 As Boolean
                                    proverkatext3 = perecher.Item(l).ObjectName = "AcDbBlockReference"

                                    If proverkatext3 = True Then
                                        Dim proverkatext5 As Boolean
                                        ' The grid block's first dynamic property is its width and
                                        ' its third is its height.
                                        proverkatext5 = perecher.Item(l).EffectiveName = "Сетка ГНБ"

                                        If proverkatext5 = True Then
                                            Dim blockeff = perecher.Item(l)

                                            props = blockeff.GetDynamicBlockProperties()

                                            ' The grid width is the exit X plus 8 (65 + 8 = 73),
                                            ' and its height is vysotaSetki.
                                            props(0).value = il2(0) + 8
                                            ' shirinaSetki carries the grid width to the sheet border
                                            ' below. It is set only if the "Сетка ГНБ" block comes
                                            ' before the border in ModelSpace order; a border met
                                            ' first gets a width of 0 - 70.
                                            shirinaSetki = props(0).value

                                            ' The Integer shirinaSetki takes a rounded copy of the
                                            ' width, so a width of 73.5 becomes 74.
                                            props(2).value = vysotaSetki


                                        End If
                                        Dim proverkatext4 As Boolean
                                        proverkatext4 = perecher.Item(l).EffectiveName = "ШКАЛА"

                                        If proverkatext4 = True Then

                                            Try


                                                props = perecher.Item(l).getdynamicblockproperties()
                                                ' The scale block's properties 8 and 10 take half
                                                ' the grid width and property 6 takes the full
                                                ' width. Example: 73 gives 36.5, 36.5 and 73. A
                                                ' failure here affects only this block.
                                                props(8).value = (il2(0) + 8) / 2
                                                props(10).value = (il2(0) + 8) / 2
                                                props(6).value = il2(0) + 8

                                                Dim proverkaCheck As Boolean
                                                ' When CheckBox3 is ticked, property 5 of the scale
                                                ' block is switched to the "друг под другом"
                                                ' variant; unticked, it keeps the template's
                                                ' setting.
                                                proverkaCheck = CheckBox3.Checked
                                                If proverkaCheck = True Then
                                                    props(5).value = "ШКАЛА (друг под другом)"
                                                End If

                                            Catch ex As Exception

                                            End Try

                                        End If

                                        Dim proverkatext6 As Boolean
                                        proverkatext6 = perecher.Item(l).EffectiveName = "Граница листа"

                                        If proverkatext6 = True Then

                                            props = perecher.Item(l).GetDynamicBlockProperties()

                                            loc = perecher.Item(l).Insertionpoint

                                            Dim proverk1 As Boolean
                                            proverk1 = loc(0) < 1

                                            ' A border at X below 1 follows only the height (vysotaSetki
                                            ' - 26, so 0 for the default 26). Any other border
                                            ' also gets the width shirinaSetki - 70, e.g. 73 - 70 = 3.
                                            If proverk1 = True Then
                                                props(2).value = vysotaSetki - 26
                                            Else
                                                props(1).value = shirinaSetki - 70
                                                props(2).value = vysotaSetki - 26
                                            End If

                                        End If

                                    End If
                                Next


                                Try 'Дим точку вставки, стиль масштабнного коэф., угол поворота, 3 атрибута (назв. верхне.объекта, высотн.отметка, назв. нижнего объекта), масштабный коэф., 5 динамических свойств; блок

                                    ' The machine block is inserted at the entry point at unit
                                    ' scale with no rotation. Its dynamic properties are indexed
                                    ' by position, so these numbers depend on the block's property
                                    ' order.
                                    Dim blokMashiny = Профиль.Activdoc10.ModelSpace.InsertBlock(il1, "Машина ГНБ", 1, 1, 1, 0)
                                    Dim attributesgnb As Object
                                    attributesgnb = blokMashiny.GetDynamicBlockProperties
                                    attributesgnb(11).value = Math.Abs(il2(0) - il1(0))
                                    ' The branch depends on whether the exit is lower than the
                                    ' entry. Example: entry Y 20 and exit Y 18 set property 36 to
                                    ' 2+9 = 11. An exit at Y 25 instead sets property 9 to 14 and
                                    ' property 38 to 15, and fixes property 36 at 9.
                                    If il2(1) < il1(1) Then

                                        attributesgnb(36).value = Math.Abs(il2(1) - il1(1)) + 9
                                    Else
                                        attributesgnb(9).value = Math.Abs(il2(1) - il1(1)) + 9
                                        attributesgnb(38).value = Math.Abs(il2(1) - il1(1)) + 10
                                        attributesgnb(36).value = 9
                                    End If

                                    ' Properties 5 and 7 both take half the horizontal span; with
                                    ' entry X 15 and exit X 65 that is 25, while property 11 holds
                                    ' the full 50.
                                    attributesgnb(5).value = Math.Abs(il2(0) - il1(0)) / 2


                                    attributesgnb(7).value = Math.Abs(il2(0) - il1(0)) / 2


                                    blokMashiny.Update()


                                    Try

                                        Dim blk5 As Object
                                        blk5 = blokMashiny

                                        Dim komanda As String = "_UPDATEFIELD "
                                        Dim handentExpr As String
                                        ' The command selects the new block through the LISP
                                        ' handent expression with its handle. The trailing
                                        ' carriage returns end the selection and the command, so
                                        ' only this block's fields are refreshed.
                                        handentExpr = "(handent " + Chr(34) + blk5.Handle + Chr(34) + ")"
                                        komanda = komanda + handentExpr + vbCr
                                        Профиль.Activdoc10.SendCommand(komanda + vbCr)


                                    Catch ex As Exception

                                    End Try
                                Catch ex As Exception

                                End Try


                                ' The regeneration runs whether or not the machine block was
                                ' inserted, redrawing the resized blocks before the view is
                                ' zoomed.
                                Dim komandaRegen As String = "_REGEN"
                                Профиль.Activdoc10.SendCommand(komandaRegen + vbCr)

                                Dim iln1(2), iln2(2) As Double

                                iln1(0) = 0
                                iln1(1) = 0

                                ' The zoom covers the area from the origin to the grid's top-right
                                ' corner, which is (73, vysotaSetki) in the example.
                                iln2(0) = il2(0) + 8
                                iln2(1) = vysotaSetki
                                Профиль.Activdoc10.Application.ZoomWindow(iln1, iln2)

                            End If

                        Catch ex As Exception

                        End Try


                        Try

                            ' The title block is filled before saving, and its errors are ignored.
                            ' A failure in Activate or SaveAs is reported with the exception text
                            ' and leaves this form open so another attempt can be made.
                            Try
                                Кабель_основная.SHTAMPZapoln(Профиль.Activdoc10, 0)
                            Catch ex As Exception

                            End Try

                            Профиль.Activdoc10.Activate()
                            Профиль.Activdoc10.SaveAs(SaveFileDialog1.FileName)


                        Catch ex As Exception
                            MsgBox("Ошибка сохранения файла!!! " & ex.Message, MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End Try


                        ' The form is hidden before the success message so the message does not
                        ' sit over it. The Профиль form is switched to its third tab, and the form
                        ' is closed only after the message is dismissed.
                        Me.Hide()
                        Профиль.TabControl3.SelectedIndex = 2

                        MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                        Me.Close()

                    Else
                        Exit Sub
                    End If

                End If

            Else

                Dim novKolonka As DataGridViewTextBoxColumn
                Dim proverka0 As Boolean
                Try

                    ' In this mode the point numbers become the two column headers of the
                    ' ground-profile grid, so both are required.
                    proverka0 = TextBox2.Text = "" Or TextBox3.Text = ""
                    If proverka0 = True Then
                        MsgBox("Заполните номера точек закрытого перехода!!!!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If

                Catch ex As Exception

                End Try


                ' This form hides before the ground-profile form opens. VID is set to 1 on
                ' Профиль_земля before its grid is built.
                Me.Hide()

                ' создание профиля земли
                Профиль_земля.VID = 1

                Профиль_земля.DataGridView3.RowCount = 6

                Профиль_земля.DataGridView3(0, 0).Value = "Тип трассы"
                Профиль_земля.DataGridView3(0, 1).Value = "Длина участка, м"
                Профиль_земля.DataGridView3(0, 2).Value = "Черная отметка земли"
                Профиль_земля.DataGridView3(0, 3).Value = "Красная отметка земли"

                Профиль_земля.DataGridView3.Columns(1).HeaderText = TextBox2.Text

                ' Every row's label cell is made read-only and gray, and the entry-point column is
                ' colored blue. The exit-point column added next gets the same blue through its
                ' default style.
                For j = 0 To Профиль_земля.DataGridView3.RowCount - 1
                    Профиль_земля.DataGridView3.Rows(j).Height = 25

                    Профиль_земля.DataGridView3(0, j).ReadOnly = True
                    Профиль_земля.DataGridView3(0, j).Style.BackColor = Drawing.Color.Gray

                    Профиль_земля.DataGridView3(0, j).Style.SelectionBackColor = Drawing.Color.Gray


                    Профиль_земля.DataGridView3(0, j).Style.ForeColor = Drawing.Color.White


                    Профиль_земля.DataGridView3(1, j).Style.BackColor = Drawing.Color.Blue
                    Профиль_земля.DataGridView3(1, j).Style.ForeColor = Drawing.Color.White
                Next

                novKolonka = New DataGridViewTextBoxColumn ' новая колонка
                With novKolonka

                    .HeaderText = TextBox3.Text
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .Width = 150
                    .DividerWidth = 5
                    .DefaultCellStyle.BackColor = Drawing.Color.Blue
                    .DefaultCellStyle.ForeColor = Drawing.Color.White
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                End With
                Профиль_земля.DataGridView3.Columns.Add(novKolonka)

                ' Rows 4 and 5 are kept but hidden; row 5 carries a Tag filled further down.
                For k = 4 To 5 'скрываем расчетные строки
                    Профиль_земля.DataGridView3.Rows(k).Visible = False
                Next

                Try 'перебираем все блоки и если находим блок - врезка, берём координаты левого и правого угла

                    Dim il3(2), il4(2) As Double

                    Dim eff_vrez
                    Dim dyn_vrez
                    ' The referenced object decides the layout. A block reference is labelled
                    ' "ЗП", and any other object is handled as a polyline. Either way, the plan
                    ' coordinates of the start and end are stored in the Tags of rows 1 and 2: X
                    ' in row 1 and Y in row 2, entry in column 1 and exit in column 2.
                    eff_vrez = Activdoc0.HandleToObject(GNBHandle)
                    If eff_vrez.ObjectName = "AcDbBlockReference" Then

                        dyn_vrez = eff_vrez.GetDynamicBlockProperties
                        Профиль_земля.DataGridView3(1, 0).Value = "ЗП"
                        Профиль_земля.DataGridView3(2, 0).Value = "ЗП"

                        Профиль_земля.DataGridView3(1, 1).Value = TextBox8.Text
                        Профиль_земля.DataGridView3(2, 1).Value = ""

                        Профиль_земля.DataGridView3(1, 2).Value = TextBox4.Text
                        Профиль_земля.DataGridView3(2, 2).Value = TextBox7.Text

                        il3 = eff_vrez.Insertionpoint
                        ' The end point is the insertion point moved by the length in property 4
                        ' along the angle in property 5, in radians. Example: insertion (100,
                        ' 200), length 50 and angle 0 give (150, 200).
                        il4(0) = il3(0) + dyn_vrez(4).value * Math.Cos(dyn_vrez(5).value)
                        il4(1) = il3(1) + dyn_vrez(4).value * Math.Sin(dyn_vrez(5).value)

                        Профиль_земля.DataGridView3(1, 1).Tag = il3(0)
                        Профиль_земля.DataGridView3(1, 2).Tag = il3(1)
                        Профиль_земля.DataGridView3(2, 1).Tag = il4(0)
                        Профиль_земля.DataGridView3(2, 2).Tag = il4(1)

                    Else

                        Профиль_земля.DataGridView3(1, 0).Value = "Полилиния"
                        Профиль_земля.DataGridView3(2, 0).Value = "Полилиния"

                        Профиль_земля.DataGridView3(1, 1).Value = TextBox8.Text
                        Профиль_земля.DataGridView3(2, 1).Value = ""

                        Профиль_земля.DataGridView3(1, 2).Value = TextBox4.Text
                        Профиль_земля.DataGridView3(2, 2).Value = TextBox7.Text
                        Профиль_земля.ToolStripButton3.Visible = False

                        'блок вставки не существует

                        il3 = eff_vrez.Coordinate(0)
                        ' Coordinates is treated as a flat list of X,Y pairs, so its length halved
                        ' minus one is the last vertex. For example, 8 values give vertex index 3.
                        il4 = eff_vrez.Coordinate(eff_vrez.Coordinates.Length / 2 - 1)
                        Профиль_земля.DataGridView3(1, 1).Tag = il3(0)
                        Профиль_земля.DataGridView3(1, 2).Tag = il3(1)
                        Профиль_земля.DataGridView3(2, 1).Tag = il4(0)
                        Профиль_земля.DataGridView3(2, 2).Tag = il4(1)


                    End If
                    Профиль_земля.DataGridView3(1, 5).Tag = ""

                    ' Row 5 of the entry column keeps "" unless infoKL2024 runs for slot 1001, in
                    ' which case it takes field 18 of that slot in masKABEL2024.
                    Try
                        Кабель_основная.infoKL2024(eff_vrez, 1001)

                        Профиль_земля.DataGridView3(1, 5).Tag = Кабель_основная.masKABEL2024(1001, 18)
                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                End Try


                Профиль_земля.DataGridView3(1, 0).ReadOnly = True
                Профиль_земля.DataGridView3(2, 0).ReadOnly = True
                Профиль_земля.DataGridView3(1, 1).ReadOnly = True
                Профиль_земля.DataGridView3(2, 1).ReadOnly = True


                Профиль_земля.ToolStripLabel2.Visible = False
                Профиль_земля.ToolStripButton3.Visible = False
                Профиль_земля.ToolStripSplitButton1.Visible = False

                Профиль_земля.Text = "Создание профиля закрытого перехода"

                Профиль_земля.Height = 300
                Профиль_земля.ToolStripButton8.Visible = False

                Dim prov As Boolean
                ' When TextBox8 carries a Tag, that value is handed to Профиль_земля as
                ' Dlinapoplanu before the form is shown non-modally.
                prov = TextBox8.Tag <> Nothing
                If prov = True Then
                    Профиль_земля.Dlinapoplanu = TextBox8.Tag
                End If

                Профиль.TabControl3.SelectedIndex = 2
                Профиль_земля.Show()


            End If
        Catch ex As Exception
        End Try
    End Sub


End Class

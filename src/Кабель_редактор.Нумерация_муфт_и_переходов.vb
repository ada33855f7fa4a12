' Numbers either closed crossings or joints in the cable route grid and writes each new number
' into the matching AutoCAD block. One click handler serves both menu items, and the sender
' decides the row type and which text box holds the start number. Once AutoCAD and the active
' drawing pass their checks, the handler walks the grid from row index stroka. For each checked,
' visible row of that type it rewrites the label text in column 14 and copies it to an attribute
' of the block whose handle is in column 0. For crossings it then fits two width properties of the
' block to the label, and at the end a toast says whether any row matched, while the shared field
' koff stays 1 for the whole run.
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.StartPanel
Imports ExcelDataReader
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports DocumentFormat.OpenXml.Drawing.Charts
Imports WPS = Microsoft.Office.Interop.Word
Imports OFF = Microsoft.Office.Core
Imports XCEL = Microsoft.Office.Interop.Excel
Imports System.Security.Cryptography
Imports DocumentFormat.OpenXml.Office.CustomXsn
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.html.simpleparser

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Errors that the inner handlers don't swallow go to the outer Catch, which asks for a number;
    ''' a start value that CInt can't convert is the usual case.
    ''' </summary>
    Private Sub ToolStripMenuItem35_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem35.Click, ToolStripMenuItem2.Click
        'ПРОНУМЕРОВАТЬ ЗП (с ToolStripTextBox5) и Пронумеровать муфты (ToolStripMenuItem2, с ToolStripTextBox6): номер в выноске
        '(столбец 14) и в её атрибуте; у муфты это атрибут 5, ширина выноски ЗП её не касается
        Dim тип = If(sender Is ToolStripMenuItem2, "Муфта", "Закрытый переход"), номер = If(sender Is ToolStripMenuItem2, ToolStripTextBox6, ToolStripTextBox5)
        ' koff stays 1 from here until the single reset after the outer Try.
        koff = 1
        Try

            ' Numbering under the "!Все" filter is refused unless the list holds exactly two
            ' items.
            If ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2 Then
                MsgBox("Не рекомендуется нумеровать все линии в файле!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo 1
            End If
            DataGridView1.ClearSelection()


            ' An empty start box is treated as 1, and the box itself is filled so the user sees
            ' the value used.
            If номер.Text = "" Then номер.Text = "1"
            Dim ntek As String = номер.Text

            Dim error_AutoCAD As Integer = 0
            Кабель_основная.FunCADminus(error_AutoCAD, AcadApp) 'проверка запущен ли AutoCAD
            ' FunCADminus sets error_AutoCAD to 1 when AutoCAD isn't available, and then nothing
            ' is numbered.
            If error_AutoCAD = 1 Then GoTo 1
            Try
                ' Activate throws when the drawing behind this editor has been closed; the message
                ' strips the title prefix to name the file.
                Activdoc.Activate 'делаем файл активным
            Catch ex As Exception
                MsgBox("Файл: " + Me.Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo 1
            End Try


            ' Set at the first matching row whatever then happens to its block, and used only to
            ' pick the final toast.
            Dim nomer_zak_per As Integer = 0

            ' Rows before index stroka are never numbered, and numbers are handed out in row
            ' order, so the row order decides which row gets which number.
            For i2 = stroka To DataGridView1.Rows.Count - 1
                If DataGridView1(1, i2).Value = True And DataGridView1.Rows(i2).Visible = True Then 'только для тех, что видны и выделены
                    If DataGridView1(6, i2).Value = тип Then
                        nomer_zak_per = 1
                        Dim num1 As Integer = 0
                        Dim num2 As Integer = 0
                        Dim num_lt As String = ""
                        Dim nomer_nayden As Integer = 0
                        Try
                            Dim текст As String = DataGridView1(14, i2).Value
                            Dim slovo As String = "0123456789"

                            ' The scan stops at the first "L" or "=", so digits after it, such as
                            ' a length in "L=30", are never taken as the number; num2 ends on the
                            ' last digit before that point.
                            For i = 0 To текст.Length - 1
                                If slovo.Contains(текст(i)) And num1 = 0 Then 'поиск индекса первой цифры
                                    num1 = i
                                    nomer_nayden = 1
                                End If
                                If slovo.Contains(текст(i)) Then 'поиск индекса последней цифры
                                    num2 = i
                                    nomer_nayden = 1
                                End If
                                If текст(i) = "L" Or текст(i) = "=" Then 'конец поиска
                                    Exit For
                                End If
                            Next
                            ' Empty or null text throws here. The catch leaves nomer_nayden at 0,
                            ' so the number is appended instead.
                            num_lt = текст.Substring(num1, num2 - num1 + 1)
                        Catch ex As Exception

                        End Try

                        ' For "ЗП №12 L=30" the scan gives num1 = 4 and num2 = 5, so "12" is
                        ' replaced. For "ЗП 1-2" the whole span "1-2" is replaced. Text without
                        ' digits gets " №" and the number appended.
                        If nomer_nayden = 1 Then
                            DataGridView1(14, i2).Value = DataGridView1(14, i2).Value.ToString.Remove(num1, num_lt.Length).Insert(num1, ntek)
                            ' ntek is a String, so CInt throws on a non-numeric start value and
                            ' the outer Catch reports it; the counter only advances on matched
                            ' rows.
                            ntek = CInt(ntek) + 1
                        Else
                            DataGridView1(14, i2).Value = DataGridView1(14, i2).Value + " №" + ntek
                            ntek = CInt(ntek) + 1
                        End If


                        Try 'ТУТ НЕ МЕНЯЕМ ТЕКСТ, А ДЕЛАЕМ ТАКУЮ ЖЕ КОМАНДУ КАК ВЫБРАТЬ БЛОК И ОПРЕДЕЛЯЕМ ТЕКСТ БЛОКА!!!

                            ' Column 0 holds the block handle; the handle of an erased block makes
                            ' this throw, and the Catch below reports it with a toast.
                            BlockPAM = Activdoc.HandleToObject(DataGridView1(0, i2).Value) 'объявитьблокссылкой
                            varAttributesBlPAM = BlockPAM.GetAttributes 'получитьатрибуты Тип Variant
                            vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties 'Получить динамические свойства 

                            ' A joint, and the curved type as MText, keep the label in attribute 5,
                            ' so line breaks become "\P". All other types use attribute 6.
                            If тип <> "Муфта" AndAlso vardynamicblockpropertiesBlPAM(13).value <> "7) Кривое ГНБ" Then
                                varAttributesBlPAM(6).TextString = DataGridView1.Rows(i2).Cells(14).Value 'атрибуты
                            Else
                                varAttributesBlPAM(5).TextString = DataGridView1.Rows(i2).Cells(14).Value.ToString.Replace(vbCrLf, "\P")
                            End If


                            ' The tooltip keeps the text that now stands on the drawing.
                            DataGridView1(14, i2).ToolTipText = "На трассе: " + DataGridView1(14, i2).Value

                            Dim povorot_bloka As Double = 0
                            Dim povorot_teksta As Double = 0
                            Dim svoistvo16 As Double = 0

                            ' Only crossings get the width fit. Property 16 is held at 0 and the
                            ' block is turned by minus the label's rotation, so the label lies
                            ' along the X axis. That way the X-only offsets measured below follow
                            ' the text. Both original values are saved first.
                            Try
                                If тип = "Муфта" Then Exit Try

                                svoistvo16 = vardynamicblockpropertiesBlPAM(16).value
                                vardynamicblockpropertiesBlPAM(16).value = CShort(0)
                                povorot_bloka = vardynamicblockpropertiesBlPAM(14).value 'запоминаем поворот
                                vardynamicblockpropertiesBlPAM(14).value = 0.0
                                povorot_teksta = varAttributesBlPAM(5).Rotation 'текст
                                vardynamicblockpropertiesBlPAM(14).value = 0 - povorot_teksta

                            Catch ex As Exception

                            End Try

                            Try
                                If тип = "Муфта" Then Exit Try

                                ' Each piercing variant compares attribute 6 with its other label
                                ' (8, 9 or 10 for one, two or three piercings). The larger X
                                ' offset between insertion and alignment point, doubled, goes to
                                ' property 60, and property 62 gets half of it: offsets 12.5 and 8
                                ' give 25 and 12.5.
                                If vardynamicblockpropertiesBlPAM(13).value = "1) ГНБ 1 прокол" Or vardynamicblockpropertiesBlPAM(13).value = "4) ГШБ 1 прокол" Then
                                    Dim маркер1 As Double = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                                    Dim маркер2 As Double = Math.Abs(varAttributesBlPAM(8).InsertionPoint(0) - varAttributesBlPAM(8).TextAlignmentPoint(0))
                                    If маркер1 > маркер2 Then
                                        vardynamicblockpropertiesBlPAM(60).value = маркер1 * 2
                                        vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                                    Else
                                        vardynamicblockpropertiesBlPAM(60).value = маркер2 * 2
                                        vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                                    End If
                                End If
                                If vardynamicblockpropertiesBlPAM(13).value = "2) ГНБ 2 прокола" Or vardynamicblockpropertiesBlPAM(13).value = "5) ГШБ 2 прокола" Then
                                    Dim маркер1 As Double = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                                    Dim маркер2 As Double = Math.Abs(varAttributesBlPAM(9).InsertionPoint(0) - varAttributesBlPAM(9).TextAlignmentPoint(0))
                                    If маркер1 > маркер2 Then
                                        vardynamicblockpropertiesBlPAM(60).value = маркер1 * 2
                                        vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                                    Else
                                        vardynamicblockpropertiesBlPAM(60).value = маркер2 * 2
                                        vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                                    End If
                                End If
                                If vardynamicblockpropertiesBlPAM(13).value = "3) ГНБ 3 прокола" Or vardynamicblockpropertiesBlPAM(13).value = "6) ГШБ 3 прокола" Then
                                    Dim маркер1 As Double = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                                    Dim маркер2 As Double = Math.Abs(varAttributesBlPAM(10).InsertionPoint(0) - varAttributesBlPAM(10).TextAlignmentPoint(0))
                                    If маркер1 > маркер2 Then
                                        vardynamicblockpropertiesBlPAM(60).value = маркер1 * 2
                                        vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                                    Else
                                        vardynamicblockpropertiesBlPAM(60).value = маркер2 * 2
                                        vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                                    End If
                                End If
                                ' The curved variant is measured on attribute 6 alone.
                                If vardynamicblockpropertiesBlPAM(13).value = "7) Кривое ГНБ" Then
                                    Dim маркер1 As Double = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                                    vardynamicblockpropertiesBlPAM(60).value = маркер1 * 2
                                    vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                                End If

                            Catch ex As Exception

                            End Try

                            ' A separate Try, so the saved rotation and property 16 are written
                            ' back even when the measuring step failed.
                            Try
                                If тип = "Муфта" Then Exit Try

                                vardynamicblockpropertiesBlPAM(14).value = povorot_bloka 'возвращаем поворот
                                vardynamicblockpropertiesBlPAM(16).value = CShort(svoistvo16)

                            Catch ex As Exception

                            End Try

                            ' Update makes the drawing show the changed attribute and properties.
                            BlockPAM.Update()
                        Catch vre As Exception
                            Try
                                ' A zero-length range makes rng.Next return its lower bound, so
                                ' the toast always gets 2000 and a height of 100.
                                Dim okno As New ToastForm(rng.Next(2000, 2000), "В таблице есть удаленный ЗП!!!") With {
                                                .Height = rng.Next(100, 100)
                                            }
                                okno.Show()
                            Catch

                            End Try

                        End Try
                        ' The current cell moves to each numbered row, so the grid ends on the
                        ' last one.
                        DataGridView1.CurrentCell = DataGridView1(14, i2)

                    End If
                End If
            Next
            ' No checked, visible row of the chosen type was found.
            If nomer_zak_per = 0 Then
                Try
                    Dim okno As New ToastForm(rng.Next(2000, 2000), If(тип = "Муфта", "Муфты", "Закрытые переходы") & " отсутствуют!!!") With {
                                .Height = rng.Next(100, 100)
                            }
                    okno.Show()
                Catch

                End Try

            Else
                Try
                    Dim okno As New ToastForm(rng.Next(2000, 2000), If(тип = "Муфта", "Муфты", "Закрытые переходы") & " пронумерованы!!!") With {
                                .Height = rng.Next(100, 100)
                            }
                    okno.Show()
                Catch

                End Try

            End If


1:
        Catch ex As Exception
            ' Reached mainly when CInt can't convert the start number, after any rows before the
            ' failure were already changed.
            MsgBox("Установите число!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try
        ' Label 1 sits inside the Try, so the early GoTo exits also reach this reset, as do the
        ' normal path and the Catch.
        koff = 0
    End Sub

End Class

' Writes the edited support rows of DataGridView1 back into block references in the drawing open
' in AutoCAD, NanoCAD or BricsCAD, chosen by progIDstr. The handler connects to the CAD, checks
' that it is idle and that Activdoc is still open, asks for confirmation, then syncs the scale and
' coefficient custom properties between the drawing and Form1. It starts a cancel window on a
' separate thread and waits for F2 to show, then for each checked, visible row finds the block by
' handle, rewrites its attributes, dynamic properties and layer, and refreshes the row's tooltips
' and stored copies. Rows whose handle no longer resolves are marked, counted in Ii and removed
' from the grid afterwards. Every path ends at label 100, which stops the cancel thread and resets
' the progress bar and koff.
Imports System.Data.OleDb


Imports System.Runtime.InteropServices

Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Security
Imports System.Security.Permissions
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing.Drawing2D

Imports System.Threading

Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem41_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem41.Click
        ' t counts the rows to be written and becomes the progress bar maximum; Ii counts the rows
        ' whose block could not be found in the drawing.
        Dim t As Integer = 0
        Dim Ii As Integer = 0
        ' koff stays 1 for the whole run and is set back to 0 at label 100 on every exit path.
        koff = 1
        ' Each CAD has its own branch. If CreateObject fails, the run stops at label 100; any
        ' other progIDstr value skips the connection step entirely.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo 100
            End Try
            Try
                ' IsQuiescent False means the CAD reports itself as not idle, so the run is
                ' refused. An exception while reading the state is swallowed and the run goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo 100
                End If
            Catch ex As Exception

            End Try
        End If
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr) 'проверяем запущен ли NanoCAD
            Catch
                MsgBox("Не запущен NanoCAD!!!", vbSystemModal + vbCritical, "Ошибка") 'выдаем сообщение о ошибке и выходим оттуда
                GoTo 100
            End Try
            Try
                ' NanoCAD's state is read through GetState, while AutoCAD and BricsCAD use
                ' GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo 100
                End If
            Catch ex As Exception

            End Try

        End If
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject(progIDstr)
            Catch
                MsgBox("Не запущен BricsCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo 100
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo 100
                End If
            Catch ex As Exception

            End Try
        End If
        ' Activate throws when the document is gone. The file name in the message is taken from
        ' the form title with its fixed prefix removed.
        Try
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", vbSystemModal + vbCritical, "Ошибка")
            GoTo 100
        End Try
        Dim ress8 As String = "Вы уверены, что хотите сохранить" & Chr(13) & "изменения в ФАЙЛ???"
        Dim btns8 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim title8 As String = "Сообщение"
        ' Only Yes reaches the Else branch; No or Cancel falls straight through to label 100
        ' without touching the drawing.
        Dim response8 As MsgBoxResult = MsgBox(ress8, btns8 + MsgBoxStyle.Question + TopMostMsg, title8)
        If response8 = MsgBoxResult.No Then
        ElseIf response8 = MsgBoxResult.Cancel Then
        ElseIf response8 = MsgBoxResult.Abort Then
        ElseIf response8 = MsgBoxResult.Ignore Then
        Else
            ' MASHMOZHNO is 1 only while ComboBox14 and TextBox16 are being filled from the
            ' drawing, and is reset to 0 right after.
            Form1.MASHMOZHNO = 1
            Try
                Dim S As String = ""
                ' The stored scale text selects the combo item, whose index maps to MASHTAB: 0→10,
                ' 1→5, 2→2, 3→1, 4→0.5, 5→0.2. Any other index leaves MASHTAB unchanged.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", S)
                Form1.ComboBox14.Text = S
                If Form1.ComboBox14.SelectedIndex = 0 Then Form1.MASHTAB = 10
                If Form1.ComboBox14.SelectedIndex = 1 Then Form1.MASHTAB = 5
                If Form1.ComboBox14.SelectedIndex = 2 Then Form1.MASHTAB = 2
                If Form1.ComboBox14.SelectedIndex = 3 Then Form1.MASHTAB = 1
                If Form1.ComboBox14.SelectedIndex = 4 Then Form1.MASHTAB = 0.5
                If Form1.ComboBox14.SelectedIndex = 5 Then Form1.MASHTAB = 0.2
            Catch ex As Exception
                ' When reading the key throws, the form's current value is written into the
                ' drawing instead, so the property is present on the next run.
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
            End Try
            Try
                Dim S As String = ""
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", S)
                ' The drawing keeps a decimal point and the form a comma, so "1.5" is shown as
                ' "1,5". The write in the Catch converts back the other way.
                Form1.TextBox16.Text = S.Replace(".", ",")
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
            End Try
            Form1.MASHMOZHNO = 0
            Try
                ' The same test (column 1 checked and row visible) is used in the main loop, so t
                ' equals the number of progress steps.
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        t = t + 1
                    End If
                Next
            Catch ex As Exception

            End Try
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = t
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' F2 is cleared so that the wait below only ends on a window created by this run's
            ' thread.
            F2 = Nothing
            ' Create a Thread object.  
            trd = New Thread(New ThreadStart(AddressOf ShowCancelWindow))

            ' Run this method as a background thread.
            trd.IsBackground = True
            ' A Windows Forms window needs a single-threaded apartment, so the thread is set to
            ' STA before Start.
            trd.SetApartmentState(ApartmentState.STA)
            trd.Start()
            Try
                ' This spins until F2 exists and is visible. While F2 is Nothing, reading Visible
                ' throws and is swallowed. After 10,000,000 attempts it gives up, so a window that
                ' never shows cannot stall the save.
                Dim popytki As Integer = 0
                Do
                    Try
                        If F2.Visible = True Then
                            Exit Do
                        End If
                    Catch ex As Exception

                    End Try
                    popytki = popytki + 1
                    If popytki > 10000000 Then
                        Exit Do
                    End If
                Loop
            Catch ex As Exception

            End Try

            Try
                Dim objectToEdit

                Dim attributes
                Dim properties
                ' The loop walks every row, so the cancel check runs even for rows that are not
                ' written.
                For i = 0 To DataGridView1.Rows.Count - 1
                    Try
                        ' A hidden or closed cancel window means the user cancelled. A toast is
                        ' shown (rng.Next(2000, 2000) yields 2000 because the bounds are equal)
                        ' and the run jumps to label 100. Rows already written stay changed in the
                        ' drawing, and black rows are not removed.
                        If F2.Visible = False Then
                            Try
                                Dim tri3 As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                                tri3.Height = rng.Next(100, 100)
                                tri3.Show()
                            Catch ex As Exception

                            End Try
                            GoTo 100
                        End If
                    Catch ex As Exception

                    End Try
                    ' The progress step happens before the write, so a row that later fails still
                    ' advances the bar.
                    If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        ToolStripProgressBar1.PerformStep()
                        Try
                            ' The idle check is repeated for every row because the CAD can become
                            ' busy during the loop; a busy state ends the whole run.
                            If progIDstr = "AutoCAD.Application" Then
                                Try
                                    If AcadApp.GetAcadState.IsQuiescent = False Then
                                        MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                                        GoTo 100
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            If progIDstr = "NanoCAD.Application" Then
                                Try
                                    If AcadApp.GetState.IsQuiescent = False Then
                                        MsgBox("NanoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                                        GoTo 100
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            If progIDstr = "BricscadApp.AcadApplication" Then
                                Try
                                    If AcadApp.GetAcadState.IsQuiescent = False Then
                                        MsgBox("BricsCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                                        GoTo 100
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' Column 0 holds the entity handle. If HandleToObject throws, the row
                            ' is painted black in column 0 and counted in Ii, and the removal pass
                            ' below deletes it.
                            objectToEdit = Activdoc.HandleToObject(DataGridView1(0, i).Value)
                        Catch ex As Exception
                            DataGridView1(0, i).Style.BackColor = Color.Black
                            Ii = Ii + 1
                            Continue For
                        End Try

                        ' From here on, attributes and properties are addressed by fixed index, so
                        ' every index used below must exist in the block. An out-of-range index
                        ' throws and is caught per step or for the whole row.
                        attributes = objectToEdit.GetAttributes()
                        properties = objectToEdit.GetDynamicBlockProperties()
                        Try
                            Dim PROV = 0
                            Dim MGas As String = ""
                            Try
                                ' The text after the first "\P" in attribute 1 is compared with
                                ' column 10 before it is overwritten. A difference sets PROV so
                                ' that IZMGEO updates the geometry. For example, "{\LВЛ5}\P35"
                                ' gives "35".
                                MGas = attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                If MGas <> DataGridView1(10, i).Value Then
                                    PROV = 1
                                End If
                            Catch ex As Exception

                            End Try
                            ' The string is built with the MText codes \L (underline on) and \P
                            ' (paragraph break). Columns 2 "ВЛ", 3 "5" and 10 "35" give
                            ' "{\LВЛ5}\P35".
                            attributes(1).TextString = "{\L" + DataGridView1(2, i).Value + CStr(DataGridView1(3, i).Value) + "}\P" + DataGridView1(10, i).Value
                            attributes(2).TextString = DataGridView1(8, i).Value
                            attributes(3).TextString = DataGridView1(13, i).Value

                            Try

                                If progIDstr = "AutoCAD.Application" Then
                                    ' This runs only for AutoCAD, with CheckBox11 on and a
                                    ' branch-line row. A number such as "3-7" splits into two
                                    ' parts, and attribute 5 keeps its text from "=" onward with
                                    ' "L7" in front, so "L2=40" becomes "L7=40". If there is no
                                    ' "=", Remove throws and the attribute stays as it was.
                                    If Form1.CheckBox11.Checked = True Then
                                        If DataGridView1(7, i).Value = "Ответвительная линия" Then
                                            Dim nomerParts() As String = CStr(DataGridView1(3, i).Value).Split("-")
                                            If nomerParts.Length = 2 Then
                                                Dim pozRavno As Integer = attributes(5).TextString.ToString.IndexOf("=")
                                                attributes(5).TextString = "L" & nomerParts(1) & attributes(5).TextString.ToString.Remove(0, pozRavno)
                                            End If
                                        End If
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                If PROV = 1 Then
                                    ' IZMGEO gets the row index and the dynamic properties, and
                                    ' runs only when the comparison above found a changed value.
                                    IZMGEO(i, properties)
                                End If
                            Catch ex As Exception

                            End Try
                            ' Text already containing "х(" is written to attribute 0 as is.
                            ' Otherwise two rebuild attempts run one after the other: the first
                            ' starts from column 9, the second from the OBRVIN result kod1. When
                            ' both succeed, the second result is the one kept.
                            If DataGridView1(9, i).Value.ToString.Contains("х(") Then
                                attributes(0).TextString = DataGridView1(9, i).Value
                            Else
                                Try
                                    Dim kod2 As String = ""
                                    Form1.OBRVIN(attributes, attributes(2).TextString, kod2)
                                    Dim kod3 As String = ""
                                    Form1.VINOSKAOB1(DataGridView1(9, i).Value.ToString, kod3, attributes(2).TextString)
                                    attributes(0).TextString = kod3
                                Catch ex As Exception

                                End Try
                                Try
                                    Dim kod1 As String = ""
                                    Form1.OBRVIN(attributes, attributes(2).TextString, kod1)
                                    Dim kod3 As String = ""
                                    Form1.VINOSKAOB1(kod1, kod3, attributes(2).TextString)
                                    attributes(0).TextString = kod3
                                Catch ex As Exception

                                End Try
                            End If

                            ' The text extent of attributes 0 and 5 is the distance from insertion
                            ' point to alignment point. In AutoCAD and NanoCAD it is measured in X
                            ' and Y, so (0,0) to (3,4) gives 5; in BricsCAD only X is used, giving
                            ' 3.
                            Try
                                Dim xy1 As Double = 0
                                Dim xy2 As Double = 0
                                If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                                    xy1 = Math.Sqrt(((attributes(0).InsertionPoint(0) - attributes(0).TextAlignmentPoint(0)) * (attributes(0).InsertionPoint(0) - attributes(0).TextAlignmentPoint(0))) + ((attributes(0).InsertionPoint(1) - attributes(0).TextAlignmentPoint(1)) * (attributes(0).InsertionPoint(1) - attributes(0).TextAlignmentPoint(1))))
                                    xy2 = Math.Sqrt(((attributes(5).InsertionPoint(0) - attributes(5).TextAlignmentPoint(0)) * (attributes(5).InsertionPoint(0) - attributes(5).TextAlignmentPoint(0))) + ((attributes(5).InsertionPoint(1) - attributes(5).TextAlignmentPoint(1)) * (attributes(5).InsertionPoint(1) - attributes(5).TextAlignmentPoint(1))))
                                End If
                                If progIDstr = "BricscadApp.AcadApplication" Then
                                    xy1 = Math.Abs(attributes(0).InsertionPoint(0) - attributes(0).TextAlignmentPoint(0))
                                    xy2 = Math.Abs(attributes(5).InsertionPoint(0) - attributes(5).TextAlignmentPoint(0))
                                End If
                                ' An invisible attribute counts as 0 so the other one decides.
                                ' When both are invisible, both are forced to 15.
                                If attributes(0).invisible = True And attributes(5).invisible = True Then
                                    xy1 = 15
                                    xy2 = 15
                                Else
                                    If attributes(0).invisible = True Then
                                        xy1 = 0
                                    End If
                                    If attributes(5).invisible = True Then
                                        xy2 = 0
                                    End If
                                End If

                                ' Property 9 gets twice the larger extent and property 7 half of
                                ' property 9, which equals the larger extent. With xy1 = 12 and
                                ' xy2 = 8, that gives 24 and 12; with both hidden, 30 and 15.
                                If xy1 > xy2 Then
                                    properties(9).value = xy1 * 2
                                    properties(7).value = (properties(9).value / 2)
                                Else
                                    properties(9).value = xy2 * 2
                                    properties(7).value = (properties(9).value / 2)
                                End If
                            Catch ex As Exception

                            End Try

                            attributes(4).TextString = DataGridView1(4, i).Value

                            Try
                                ' Layer names use "." in place of ",". If Add fails, the block
                                ' goes straight onto the column 5 name. If Add succeeds, the block
                                ' is placed on the added layer.
                                Dim newLayer = Activdoc.Layers.Add(DataGridView1(5, i).Value.ToString.Replace(",", "."))

                                ' The same comma-to-point rule is used here as for the added
                                ' layer, so both names match.
                                objectToEdit.Layer = DataGridView1(5, i).Value.ToString.Replace(",", ".")
                            Catch ex As Exception
                                Try
                                    objectToEdit.Layer = DataGridView1(5, i).Value.ToString.Replace(",", ".")
                                Catch
                                End Try
                            End Try

                            Try
                                ' These attributes come from the Tag values of columns 11 and 13.
                                ' A block without index 16 or 17 just skips them without losing
                                ' the row.
                                attributes(17).TextString = DataGridView1(11, i).Tag
                                attributes(16).TextString = DataGridView1(13, i).Tag
                            Catch ex As Exception

                            End Try
                            ' Both CAD branches write the same columns into the same attributes;
                            ' for any other progIDstr these attributes are left untouched.
                            If progIDstr = "AutoCAD.Application" Then

                                attributes(11).TextString = DataGridView1(24, i).Value
                                attributes(6).TextString = DataGridView1(7, i).Value
                                attributes(7).TextString = DataGridView1(18, i).Value
                                attributes(8).TextString = DataGridView1(19, i).Value
                                attributes(9).TextString = DataGridView1(21, i).Value
                                attributes(13).TextString = DataGridView1(19, i).Tag
                            End If
                            If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then

                                attributes(11).TextString = DataGridView1(24, i).Value
                                attributes(6).TextString = DataGridView1(7, i).Value
                                attributes(7).TextString = DataGridView1(18, i).Value
                                attributes(8).TextString = DataGridView1(19, i).Value
                                attributes(9).TextString = DataGridView1(21, i).Value
                                attributes(13).TextString = DataGridView1(19, i).Tag
                            End If
                            Try
                                ' Column 28 is reset to "0" and column 12 is copied into column
                                ' 29, so the row's grid state reflects that it has been written.
                                DataGridView1(28, i).Value = "0"
                                DataGridView1(29, i).Value = DataGridView1(12, i).Value
                                DataGridView1(17, i).ToolTipText = "Открыть"
                            Catch ex As Exception

                            End Try
                            Try
                                ' Column 19 is a list of records separated by "^", with fields
                                ' separated by "*". Only the first record whose first field is 1ф,
                                ' 3ф or 3м is used. For example, "1ф*A*B" writes "A" to attribute
                                ' 10 and "B" to attribute 12, or to attribute 5 in BricsCAD. A
                                ' matching record with fewer than three fields throws and ends the
                                ' scan.
                                Dim zapisi As String() = DataGridView1(19, i).Value.ToString.Split("^")
                                For jj As Integer = 0 To zapisi.Length - 1
                                    Dim polya As String() = zapisi(jj).Split("*")
                                    If polya(0) = "1ф" Or polya(0) = "3ф" Or polya(0) = "3м" Then
                                        If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then

                                            attributes(10).TextString = polya(1)
                                            attributes(12).TextString = polya(2)
                                        End If
                                        If progIDstr = "BricscadApp.AcadApplication" Then

                                            attributes(10).TextString = polya(1)
                                            attributes(5).TextString = polya(2)
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            ' Update pushes the changed attributes to the drawing. Any exception
                            ' in this row's block skips to the next row before the grid copies
                            ' below are refreshed.
                            objectToEdit.Update()
                        Catch ex As Exception
                            Continue For
                        End Try
                        Try
                            ' Once the write succeeds, the tooltips record the value now in the
                            ' drawing. Columns 18, 19, 21 and the listed Tags are copied into
                            ' their paired columns as a record of what was written.
                            DataGridView1(2, i).ToolTipText = "На трассе: " + DataGridView1(2, i).Value
                            DataGridView1(3, i).ToolTipText = "На трассе: " + DataGridView1(3, i).Value
                            DataGridView1(4, i).ToolTipText = "На трассе: " + DataGridView1(4, i).Value
                            DataGridView1(5, i).ToolTipText = "На трассе: " + DataGridView1(5, i).Value
                            DataGridView1(6, i).ToolTipText = "На трассе: " + DataGridView1(6, i).Value
                            DataGridView1(7, i).ToolTipText = "На трассе: " + DataGridView1(7, i).Value
                            DataGridView1(8, i).ToolTipText = "На трассе: " + DataGridView1(8, i).Value
                            DataGridView1(9, i).ToolTipText = "На трассе: " + DataGridView1(9, i).Value
                            DataGridView1(10, i).ToolTipText = "На трассе: " + DataGridView1(10, i).Value
                            DataGridView1(11, i).ToolTipText = "На трассе: " + DataGridView1(11, i).Value
                            DataGridView1(12, i).ToolTipText = "На трассе: " + DataGridView1(12, i).Value
                            DataGridView1(13, i).ToolTipText = "На трассе: " + DataGridView1(13, i).Value
                            DataGridView1(14, i).ToolTipText = "На трассе: " + DataGridView1(14, i).Value
                            DataGridView1(15, i).ToolTipText = "На трассе: " + DataGridView1(15, i).Value
                            DataGridView1(16, i).ToolTipText = "На трассе: " + DataGridView1(16, i).Value
                            DataGridView1(17, i).ToolTipText = "Соответствует!!!"
                            DataGridView1(20, i).Value = DataGridView1(18, i).Value
                            DataGridView1(22, i).Value = DataGridView1(19, i).Value
                            DataGridView1(23, i).Value = DataGridView1(21, i).Value
                            DataGridView1(22, i).Tag = DataGridView1(19, i).Tag
                            DataGridView1(12, i).Tag = DataGridView1(11, i).Tag
                            DataGridView1(14, i).Tag = DataGridView1(13, i).Tag
                            DataGridView1(24, i).ToolTipText = "На трассе: " + DataGridView1(24, i).Value
                        Catch ex As Exception

                        End Try
                        Try
                            ' Making the cell current scrolls the grid to the row just written,
                            ' and the white back color marks it as done.
                            DataGridView1.CurrentCell = DataGridView1(3, i)
                            DataGridView1(3, i).Style.BackColor = Color.White
                        Catch ex As Exception

                        End Try
                    End If
                Next
                Try
                    ' After each removal the indices shift, so j is set to -1 and Next restarts
                    ' the scan from row 0 until no black, checked, visible row remains.
                    For j = 0 To DataGridView1.Rows.Count - 1
                        If DataGridView1(1, j).Value = True And DataGridView1.Rows(j).Visible = True Then
                            If DataGridView1(0, j).Style.BackColor = Color.Black Then
                                DataGridView1.Rows.Remove(DataGridView1.Rows(j))
                                j = -1
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
                ' A plain toast is shown when no row was lost; otherwise a message reports how
                ' many supports were removed, taken from Ii.
                If Ii = 0 Then
                    Try
                        Dim tri3 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        tri3.Height = rng.Next(100, 100)
                        tri3.Show()
                    Catch ex As Exception

                    End Try
                Else
                    MsgBox("Команда выполнена УСПЕШНО!!!" & Chr(13) & "(Из файла было удалено опор -" & Ii & "шт.)", vbInformation + vbSystemModal, "Сообщение")
                End If
            Catch ex As Exception

            End Try
        End If
100:
        ' Label 100 is reached on every path. Aborting trd closes the cancel window thread, and an
        ' exception from this call is swallowed.
        Try
            trd.Abort()
        Catch ex As Exception

        End Try
        ' The progress bar is hidden and reset, and koff returns to 0, whether the run finished,
        ' was cancelled or was refused.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        koff = 0
    End Sub
End Class

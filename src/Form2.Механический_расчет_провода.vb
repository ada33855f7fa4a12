' Runs the mechanical calculation of one overhead-line span when ToolStripButton28 is clicked. It
' checks the wire, climate and geometry inputs in DataGridView8, 9, 14, 50 and 51 and in the text
' boxes, builds per-metre loads from weight, ice and wind, and divides them by the cross-section
' B2. From those loads it computes three critical spans, picks an initial regime, and solves the
' state equation by Newton iteration for six climatic cases and for a row of stringing
' temperatures. Sag and minimum clearance along the span go to DataGridView11, 12 and 15, and the
' figures are copied as strings into the shared MASREZ array, with fmax, Qm, Vm and rezh left in
' form fields. Every failure jumps to label 1, which restores the two suspension heights from H17
' and H18. REZKOF reaches 1 only when the run ends with flagGab still 0, and OPRGabar, PODBOR and
' ARMATURA are called only on that path.
Imports System.Data.DataTableExtensions

Imports System.Net.Mail

Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports System.Xml.XPath

Imports System.Runtime.InteropServices

Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Management



Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The whole calculation runs inside one outer Try. Each validation failure leaves through GoTo
    ''' 1, so the restore block at the end runs on every path, including the silent one where an
    ''' unexpected exception reaches the empty outer Catch and falls through to the label.
    ''' </summary>
    Private Sub ToolStripButton28_Click(sender As Object, e As EventArgs) Handles ToolStripButton28.Click

        ' H17 and H18 keep the two height texts exactly as the user left them. The SIP step below
        ' adds an offset to TextBox20 and TextBox28 for the length of the run, and label 1 writes
        ' these saved strings back, so the offset never survives the click.
        Dim H17 As String = TextBox20.Text
        Dim H18 As String = TextBox28.Text

        ' When Первоначальная.MOZHNO99 is 1 nothing is computed. Control goes straight to label 1,
        ' which rewrites the heights with their unchanged values and hides ToolStripButton29 only
        ' if REZKOF is already 0 from an earlier run, because REZKOF is not reset on this path.
        If Первоначальная.MOZHNO99 = 1 Then

            GoTo 1

        End If

        H17 = TextBox20.Text
        H18 = TextBox28.Text

        ' PODVEC stays 1 for the whole run and is cleared only after the heights are restored at
        ' label 1.
        PODVEC = 1

        Try

            ' REZKOF is cleared before any work. It is set to 1 only after the results have been
            ' stored, and while it stays 0 the end block hides ToolStripButton29.
            REZKOF = 0


            ' Per-metre loads are Gct (own weight), Gcp (ice), Gcg (weight plus ice), Gvt (wind on
            ' the bare wire) and Gv (wind on the iced wire), with resultants Gvet and F16. After
            ' the cross-section is known, all seven are divided by B2 and from then on mean load
            ' per unit length per unit of section.
            Dim Gct As Double = 0
            Dim Gcp As Double = 0
            Dim Gcg As Double = 0
            Dim Gvt As Double = 0
            Dim Gv As Double = 0
            Dim Gvet As Double = 0
            Dim F16 As Double = 0
            Dim bufh As Double = 0
            Dim bufl As Double = 0
            Dim Kp As Double = 0
            Dim Kg As Double = 0
            Dim Gcu As Double = 0
            Dim Cw As Double = 0
            Dim kri As Double = 0
            Dim fmin As Double = 0
            Dim ytr As Double = 0
            Dim F14 As Double = 0
            Dim s As Double = 0
            ' B9 is the only factor here with a non-zero start. It multiplies the ice-load formula
            ' and is never changed afterwards.
            Dim B9 As Double = 0.9
            Dim B4 As Double = 0
            Dim B6 As Double = 0
            Dim Ctrn As Double = 0
            Dim kvet As Double = 0
            Dim Cd As Double = 0
            Dim Output As Double = 0
            Dim F15 As Double = 0
            Dim B2 As Double = 0

            ' Gtmin and Gtsr are the permissible stresses, and Lkr1 to Lkr3 are the critical
            ' spans. tRegim, gRegim and sRegim hold the temperature, load and stress of the chosen
            ' initial regime, and every state-equation solve below uses them as its reference
            ' point.
            Dim Gtmin As Double = 0
            Dim Gtsr As Double = 0
            Dim Lkr1 As Double = 0
            Dim Lkr2 As Double = 0
            Dim Lkr3 As Double = 0
            Dim alfa As Double = 0
            Dim Emod As Double = 0
            Dim tmin As Double = 0
            Dim tmax As Double = 0
            Dim tsr As Double = 0
            Dim tgol As Double = 0
            Dim tvet As Double = 0
            Dim tRegim As Double = 0
            Dim gRegim As Double = 0
            Dim sRegim As Double = 0
            ' flagGab turns 1 when the minimum clearance found is below the required value in
            ' DataGridView14 row 0. This does not stop the run, but at the end it routes to the
            ' failure message instead of storing results.
            Dim flagGab As Integer = 0

            ' t is the first temperature of the stringing table. It is read from DataGridView9 row
            ' 6 and stays 0 when that cell cannot be parsed.
            Dim t As Double = 0
            Dim REG As String = ""
            Dim StrelaStr As String = ""
            Dim Strela As Double = 0


            ' Setting CurrentCell to Nothing takes the current cell off the two parameter grids
            ' before their values are read.
            DataGridView9.CurrentCell = Nothing
            DataGridView14.CurrentCell = Nothing


            ' fmax is cleared so a sag left over from a previous click cannot show through when
            ' this run stops early.
            fmax = 0

            Try


                DataGridView50.ClearSelection()
                DataGridView50.CurrentCell = Nothing
                DataGridView51.ClearSelection()
                DataGridView51.CurrentCell = Nothing


                ' Every row of DataGridView8 must have its mark, taken from column 3, present in
                ' DataGridView50 (mark in column 3, geometry in columns 1 and 2) or in
                ' DataGridView51 (mark in column 0, geometry in columns 2 and 3). A match with a
                ' blank geometry cell, or no match at all, aborts the run.
                For ir = 0 To DataGridView8.RowCount - 1

                    Dim MARKAR As String = ""
                    MARKAR = DataGridView8.Item(3, ir).Value

                    Dim naiden As Integer = 0

                    ' Both grids are scanned even after a hit in the first one. A mark that is
                    ' complete in DataGridView50 but has a blank entry in DataGridView51 therefore
                    ' still aborts the run.
                    For ist = 0 To DataGridView50.Rows.Count - 1

                        If MARKAR = DataGridView50.Item(3, ist).Value Then

                            If DataGridView50.Item(1, ist).Value = "" Or DataGridView50.Item(2, ist).Value = "" Then

                                MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                GoTo 1
                            End If

                            naiden = 1
                            Exit For


                        End If

                    Next


                    For ist = 0 To DataGridView51.Rows.Count - 1
                        If MARKAR = DataGridView51.Item(0, ist).Value Then

                            If DataGridView51.Item(2, ist).Value = "" Or DataGridView51.Item(3, ist).Value = "" Then

                                MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                GoTo 1
                            End If

                            naiden = 1
                            Exit For

                        End If
                    Next

                    ' naiden is still 0 only when neither grid contained the mark. Any exception
                    ' in this scan is swallowed by the surrounding empty Catch and the run
                    ' continues.
                    If naiden = 0 Then

                        MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        GoTo 1
                    End If


                Next

            Catch ex As Exception

            End Try

            ' KOLSIP becomes 1 when the checked wire's name in DataGridView8 column 0 contains
            ' "СИП-3". Later this forces Gtsr to 0.75 of Gtmin whatever the cross-section.
            Dim KOLSIP As Integer = 0

            '''' РАСЧЕТ ГАБАРИТА ДЛЯ СИП 
            Try


                Dim MARKAK As String = ""
                ' Only the first row whose checkbox in column 2 is True is used. Its mark in
                ' column 3 selects the geometry rows searched below.
                For rs = 0 To DataGridView8.Rows.Count - 1

                    If DataGridView8.Item(2, rs).Value = True Then
                        MARKAK = CStr(DataGridView8.Item(3, rs).Value)

                        If DataGridView8.Item(0, rs).Value.ToString.Contains("СИП-3") Then

                            KOLSIP = 1

                        End If

                        Exit For
                    End If

                Next

                ' minz starts at the string "1000000" as a sentinel above any real offset. If no
                ' geometry row matches the mark, it stays there and the heights are left
                ' untouched.
                If MARKAK <> "" Then

                    Dim minz As String = "1000000"

                    For ist = 0 To DataGridView50.Rows.Count - 1

                        If MARKAK = DataGridView50.Item(3, ist).Value Then

                            ' The smallest value in the offset column across both grids is kept.
                            ' CDbl on both sides makes this a numeric comparison, so "900" is not
                            ' treated as larger than "1000" the way string ordering would.
                            If CDbl(DataGridView50.Item(1, ist).Value) < CDbl(minz) Then
                                minz = DataGridView50.Item(1, ist).Value
                            End If

                        End If

                    Next


                    For ist = 0 To DataGridView51.Rows.Count - 1

                        If MARKAK = DataGridView51.Item(0, ist).Value Then

                            If CDbl(DataGridView51.Item(2, ist).Value) < CDbl(minz) Then
                                minz = DataGridView51.Item(2, ist).Value
                            End If


                        End If

                    Next


                    If minz <> "1000000" Then

                        ' String plus Double converts the text to a number and adds the two. With
                        ' TextBox20 = "9" and minz = "500" the box becomes 9.5, because the offset
                        ' is divided by 1000 first. Both boxes get the same offset, and label 1
                        ' undoes it from H17 and H18.
                        TextBox20.Text = TextBox20.Text + minz / 1000
                        TextBox28.Text = TextBox28.Text + minz / 1000


                    End If

                End If

            Catch ex As Exception

            End Try


            ' The dot is replaced by a comma so that a dot typed in the grid still parses under a
            ' culture that uses a comma as the decimal separator. The same pattern repeats for
            ' most numeric reads below.
            Try
                t = CDbl(DataGridView9.Item(1, 6).Value.ToString.Replace(".", ","))
            Catch ex As Exception

            End Try

            Try

                Dim i As Integer = 0
                ' Slots 0 to 100 of MASREZ are emptied (the loop stops once i passes 100). This
                ' matters most for slot 62, which is built at the end by appending to its own
                ' previous content.
                Do

                    MASREZ(i) = ""
                    i = i + 1
                Loop Until i > 100

                REZKOF = 0

            Catch ex As Exception

            End Try


            Try
                MASREZ(32) = ComboBox9.Text
            Catch ex As Exception

            End Try


            '''### Если забыли заполнить длину пролета
            Try


                ' Only "0" or an empty box stops the run here. Other non-numeric text passes and
                ' then fails in the CDbl just below, where the exception reaches the empty outer
                ' Catch and the run ends at label 1 without a message.
                If TextBox32.Text = "0" Or TextBox32.Text = "" Then

                    MsgBox("Заполни длину между опорами!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()


                    DataGridView15.Rows.Clear()
                    Try

                        ' This loop removes every column of DataGridView15 except the first. The
                        ' upper bound is fixed when the For starts, and resetting j to 0 makes
                        ' Next come back to index 1 each time. With four columns, index 1 is
                        ' removed three times, leaving one column, and the loop exits. With a
                        ' single column the body never runs. The same loop appears at each abort
                        ' below.
                        For j = 1 To DataGridView15.Columns.Count - 1
                            DataGridView15.Columns.RemoveAt(j)
                            j = 0
                            If DataGridView15.Columns.Count = 1 Then
                                Exit For
                            End If

                        Next

                    Catch ex As Exception

                    End Try


                    ' Focus goes back to the span box before leaving, so the user lands on the
                    ' field that caused the stop.
                    TextBox32.Focus()
                    GoTo 1

                End If

            Catch ex As Exception

            End Try


            ' Lpr, the span length, enters every sag, stress and clearance formula below. It is
            ' parsed after the emptiness check so a blank box never reaches CDbl.
            Dim Lpr As Double = CDbl(TextBox32.Text.Replace(".", ","))

            Try
                MASREZ(0) = TextBox32.Text.Replace(".", ",")
            Catch ex As Exception

            End Try

            '''Очистка таблиц
            Try

                ' Results from a previous run are cleared first, so a run that aborts later leaves
                ' empty output tables instead of stale figures.
                DataGridView11.Rows.Clear()
                DataGridView12.Rows.Clear()


                DataGridView15.Rows.Clear()

                PictureBox1.Image = Nothing
                TrackBar1.Visible = False
                TextBox35.Visible = False
                TextBox36.Visible = False
                Button7.Visible = False
                DataGridView16.Visible = False

                ' DataGridView16 is reset to one row of zeros, with a first header that names the
                ' support number from TextBox30. The grid is hidden together with the picture,
                ' trackbar and related controls.
                Try
                    DataGridView16.Rows.Clear()
                    DataGridView16.RowCount = 1
                    DataGridView16.Columns(0).HeaderText = "Расстояние от опоры №" & TextBox30.Text & " до пересечения, м"
                    DataGridView16.Item(0, 0).Value = "0"

                    DataGridView16.Columns(1).HeaderText = "Отметка пересечения, м"
                    DataGridView16.Item(1, 0).Value = "0"

                    DataGridView16.Columns(2).HeaderText = "Габарит, м"
                    DataGridView16.Item(2, 0).Value = "0"

                    DataGridView16.ClearSelection()
                    DataGridView16.CurrentCell = Nothing
                Catch ex As Exception

                End Try


            Catch ex As Exception

            End Try

            '''### Если забыли заполнить параметры провода
            Try

                ' Rows 0 to RowCount−4 of DataGridView9 column 1 are checked. The label text in
                ' row 10 column 0 decides the layout: with the permissible-stress label, row 3 may
                ' be blank and rows 10 and 11 get a second check; otherwise rows 3 and 11 may be
                ' blank.
                For i = 0 To DataGridView9.Rows.Count - 4
                    If DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)" Then

                        If i <> 3 Then
                            If DataGridView9.Item(1, i).Value = "" Then
                                MsgBox("Заполните параметры провода / кабеля!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                                DataGridView11.Rows.Clear()
                                DataGridView12.Rows.Clear()


                                DataGridView15.Rows.Clear()
                                Try

                                    For j = 1 To DataGridView15.Columns.Count - 1
                                        DataGridView15.Columns.RemoveAt(j)
                                        j = 0
                                        If DataGridView15.Columns.Count = 1 Then
                                            Exit For
                                        End If

                                    Next

                                Catch ex As Exception

                                End Try


                                TabControl4.SelectedIndex = 0


                                GoTo 1

                            End If
                        End If

                        ' Any other blank row has already aborted through the test above, so this
                        ' second test can add an abort only when row 3 itself is blank while row
                        ' 10 or row 11 is blank too.
                        If DataGridView9.Item(1, 10).Value = "" Or DataGridView9.Item(1, 11).Value = "" Then
                            If DataGridView9.Item(1, i).Value = "" Then
                                MsgBox("Заполните напряжения в проводе!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                                DataGridView11.Rows.Clear()
                                DataGridView12.Rows.Clear()


                                DataGridView15.Rows.Clear()
                                Try

                                    For j = 1 To DataGridView15.Columns.Count - 1
                                        DataGridView15.Columns.RemoveAt(j)
                                        j = 0
                                        If DataGridView15.Columns.Count = 1 Then
                                            Exit For
                                        End If

                                    Next

                                Catch ex As Exception

                                End Try


                                TabControl4.SelectedIndex = 0


                                GoTo 1
                            End If
                        End If

                    Else
                        ' In this layout rows 3 and 11 are optional. Row 3 is handled later when
                        ' the cross-section is chosen.
                        If (i <> 3) And (i <> 11) Then
                            If DataGridView9.Item(1, i).Value = "" Then
                                MsgBox("Заполните параметры провода / кабеля!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                                DataGridView11.Rows.Clear()
                                DataGridView12.Rows.Clear()


                                DataGridView15.Rows.Clear()
                                Try

                                    For j = 1 To DataGridView15.Columns.Count - 1
                                        DataGridView15.Columns.RemoveAt(j)
                                        j = 0
                                        If DataGridView15.Columns.Count = 1 Then
                                            Exit For
                                        End If

                                    Next

                                Catch ex As Exception

                                End Try


                                TabControl4.SelectedIndex = 0


                                GoTo 1
                            End If
                        End If
                    End If

                Next
            Catch ex As Exception

            End Try


            '''### Если забыли заполнить высоту подвески
            Try
                ' Only the literal "0" is rejected. The test sees the text after the SIP offset
                ' has been added, so it checks the adjusted height. An empty box passes here and
                ' fails later in CDbl inside the clearance block.
                If TextBox20.Text = "0" Then


                    MsgBox("Заполните высоту подвески провода/кабеля!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()


                    DataGridView15.Rows.Clear()
                    Try

                        For j = 1 To DataGridView15.Columns.Count - 1
                            DataGridView15.Columns.RemoveAt(j)
                            j = 0
                            If DataGridView15.Columns.Count = 1 Then
                                Exit For
                            End If

                        Next

                    Catch ex As Exception

                    End Try


                    TabControl4.SelectedIndex = 0
                    TextBox20.Focus()

                    GoTo 1

                End If

                ' The second suspension height gets the same literal "0" test as the first.
                If TextBox28.Text = "0" Then


                    MsgBox("Заполните высоту подвески провода/кабеля!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()


                    DataGridView15.Rows.Clear()
                    Try

                        For j = 1 To DataGridView15.Columns.Count - 1
                            DataGridView15.Columns.RemoveAt(j)
                            j = 0
                            If DataGridView15.Columns.Count = 1 Then
                                Exit For
                            End If

                        Next

                    Catch ex As Exception

                    End Try


                    TabControl4.SelectedIndex = 0
                    TextBox28.Focus()

                    GoTo 1

                End If
            Catch ex As Exception

            End Try


            Try

                'Расчет нагрузок на провод-------------------------------------

                ''''Нагрузка от массы провода
                bufh = CDbl(DataGridView9.Item(1, 0).Value)

                ' The own-weight load is the DataGridView9 row 0 value times 9.81, divided by
                ' 1000. A grid value of 100 gives 0.981.
                Gct = 9.81 * bufh / 1000

                Try
                    MASREZ(13) = DataGridView9.Item(1, 0).Value.ToString.Replace(".", ",")

                    For ir = 0 To DataGridView8.Rows.Count - 1
                        If DataGridView8.Item(2, ir).Value = True Then
                            MASREZ(14) = DataGridView8.Item(0, ir).Value.ToString.Replace(".", ",")
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' bufl is the wire diameter from row 1, and it is used in both the ice and wind
                ' formulas. Kp and Kg are fixed at 1, so they drop out of every product and sum
                ' they appear in.
                bufl = CDbl(DataGridView9.Item(1, 1).Value)
                Kp = 1
                Kg = 1


                Try
                    MASREZ(15) = DataGridView9.Item(1, 1).Value.ToString.Replace(".", ",")
                Catch ex As Exception

                End Try


                '''Толщина стенки льда
                If TextBox6.Text = "" Then

                    ' An empty ice-thickness box aborts the run and opens page 0 of TabControl6
                    ' with focus on TextBox6.
                    MsgBox("Заполните толщину стенки льда!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")


                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()


                    DataGridView15.Rows.Clear()
                    Try

                        For j = 1 To DataGridView15.Columns.Count - 1
                            DataGridView15.Columns.RemoveAt(j)
                            j = 0
                            If DataGridView15.Columns.Count = 1 Then
                                Exit For
                            End If

                        Next

                    Catch ex As Exception

                    End Try


                    TabControl6.SelectedIndex = 0
                    TextBox6.Focus()

                    GoTo 1
                End If

                ' s is the ice wall thickness. It widens the iced wire to bufl + 2s in the
                ' wind-with-ice load.
                s = CDbl(TextBox6.Text.Replace(".", ","))
                Try
                    MASREZ(1) = TextBox6.Text.Replace(".", ",")
                    MASREZ(2) = ComboBox3.Text
                Catch ex As Exception

                End Try

                ' The four ice-load multipliers come from DataGridView14 column 1, rows 5, 4, 6
                ' and 7. Rows 1 to 3 feed the wind load later, and row 0 is the required
                ' clearance.
                fmin = CDbl(DataGridView14.Item(1, 5).Value.ToString.Replace(".", ","))
                Gcu = CDbl(DataGridView14.Item(1, 4).Value.ToString.Replace(".", ","))
                ytr = CDbl(DataGridView14.Item(1, 6).Value.ToString.Replace(".", ","))
                F14 = CDbl(DataGridView14.Item(1, 7).Value.ToString.Replace(".", ","))

                ''''Нагрузка от гололёда и результирующая от массы провода и гололёда
                Gcp = 3.141592653589793 * B9 * s * Kp * Kg * (bufl + Kp * Kg * s) * 9.81 * 0.001 * Gcu * fmin * ytr * F14
                ' Gcp above is π·0.9·s·(d + s)·9.81·0.001 times the four multipliers, with Kp and
                ' Kg equal to 1. For s = 10, d = 10 and multipliers of 1 it gives about 5.55. Gcg
                ' then adds the bare-wire weight to it.
                Gcg = Gct + Gcp

                Try
                    ' These slots copy the raw text of DataGridView14 rows 0 to 3 and 7, commas in
                    ' place of dots. Rows 4 to 6 are stored later, after the wind load.
                    MASREZ(24) = DataGridView14.Item(1, 0).Value.ToString.Replace(".", ",")
                    MASREZ(25) = DataGridView14.Item(1, 1).Value.ToString.Replace(".", ",")
                    MASREZ(26) = DataGridView14.Item(1, 2).Value.ToString.Replace(".", ",")
                    MASREZ(27) = DataGridView14.Item(1, 3).Value.ToString.Replace(".", ",")
                    MASREZ(31) = DataGridView14.Item(1, 7).Value.ToString.Replace(".", ",")
                Catch ex As Exception

                End Try
                ''Поправочный коэфициент на ветровую нагрузку (табл.ПУЭ 2.5.2)
                Dim Tabl(8, 1) As String


                '''ТАБЛИЦА Поправочный коэфициент от ветрового давления
                Tabl(0, 0) = "200"
                ' Column 0 holds the wind pressures in ascending order and column 1 the matching
                ' correction factors. The factors are stored as comma-decimal strings and turned
                ' into numbers by CDbl during the lookup.
                Tabl(1, 0) = "240"
                Tabl(2, 0) = "280"
                Tabl(3, 0) = "300"
                Tabl(4, 0) = "320"
                Tabl(5, 0) = "360"
                Tabl(6, 0) = "400"
                Tabl(7, 0) = "500"
                Tabl(8, 0) = "580"


                Tabl(0, 1) = "1"
                Tabl(1, 1) = "0,94"
                Tabl(2, 1) = "0,88"
                Tabl(3, 1) = "0,85"
                Tabl(4, 1) = "0,83"
                Tabl(5, 1) = "0,8"
                Tabl(6, 1) = "0,76"
                Tabl(7, 1) = "0,71"
                Tabl(8, 1) = "0,70"

                Try

                    Dim GtVD As Double = 0


                    ''' ВЕТРОВОЕ ДАВЛЕНИЕ
                    If TextBox5.Text = "" Then

                        If TextBox4.Text = "" Then
                            MsgBox("Заполните ветровое давление или скорость ветра!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                            TextBox5.Focus()
                            TabControl6.SelectedIndex = 0

                            DataGridView11.Rows.Clear()
                            DataGridView12.Rows.Clear()


                            DataGridView15.Rows.Clear()
                            Try

                                For j = 1 To DataGridView15.Columns.Count - 1
                                    DataGridView15.Columns.RemoveAt(j)
                                    j = 0
                                    If DataGridView15.Columns.Count = 1 Then
                                        Exit For
                                    End If

                                Next

                            Catch ex As Exception

                            End Try
                            GoTo 1
                        Else
                            ' With TextBox5 empty the pressure is derived from the speed in
                            ' TextBox4 as v²/1.6, so 20 gives 250. With both boxes empty the run
                            ' aborts.
                            GtVD = CDbl(TextBox4.Text) * CDbl(TextBox4.Text) / 1.6
                        End If

                    Else
                        GtVD = CDbl(TextBox5.Text)
                    End If

                    ' A pressure below the first entry gets factor 1, and a pressure at or above
                    ' the last gets 0.70. Anything in between is interpolated linearly between the
                    ' bracketing rows. For 250 the bracket is 240–280: 0.88 + (250 − 280)·(0.94 −
                    ' 0.88)/(240 − 280) = 0.925. Exactly 200 falls to the second row and
                    ' interpolates to 1.
                    For i = 0 To Tabl.GetUpperBound(0)
                        Dim x As Double = CDbl(Tabl(i, 0))
                        If i = 0 And GtVD < x Then
                            B4 = CDbl(Tabl(i, 1))
                            Exit For
                        ElseIf i <> 0 And GtVD <= x Then
                            Dim x0 As Double = CDbl(Tabl(i - 1, 0))
                            B4 = CDbl(Tabl(i, 1)) + ((GtVD - x) * (CDbl(Tabl(i - 1, 1)) - CDbl(Tabl(i, 1)))) / (x0 - x)
                            Exit For
                        ElseIf i = Tabl.GetUpperBound(0) And GtVD >= x Then
                            B4 = CDbl(Tabl(i, 1))
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ''Коэффициент длины пролета (таблица стр 99 ZENTATIX)
                Dim Tabl2(3, 1) As String


                ' The span-length factor uses the same lookup as the pressure table. Spans below
                ' 50 get 1.2, spans of 250 or more get 1, and spans in between are interpolated. A
                ' 120 m span brackets 100–150 and gives 1.05 + (120 − 150)·(1.1 − 1.05)/(100 −
                ' 150) = 1.08.
                Tabl2(0, 0) = "50"
                Tabl2(1, 0) = "100"
                Tabl2(2, 0) = "150"
                Tabl2(3, 0) = "250"


                Tabl2(0, 1) = "1,2"
                Tabl2(1, 1) = "1,1"
                Tabl2(2, 1) = "1,05"
                Tabl2(3, 1) = "1"

                Try

                    Dim Lpr1 As Double = 0
                    Lpr1 = CDbl(TextBox32.Text)

                    For i = 0 To Tabl2.GetUpperBound(0)
                        Dim x As Double = CDbl(Tabl2(i, 0))
                        If i = 0 And Lpr1 < x Then
                            B6 = CDbl(Tabl2(i, 1))
                            Exit For
                        ElseIf i <> 0 And Lpr1 <= x Then
                            Dim x0 As Double = CDbl(Tabl2(i - 1, 0))
                            B6 = CDbl(Tabl2(i, 1)) + ((Lpr1 - x) * (CDbl(Tabl2(i - 1, 1)) - CDbl(Tabl2(i, 1)))) / (x0 - x)
                            Exit For
                        ElseIf i = Tabl2.GetUpperBound(0) And Lpr1 >= x Then
                            B6 = CDbl(Tabl2(i, 1))
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ''''''''''''--------------------------------------------------

                Try
                    ''Коэффициент по типу местности

                    If ComboBox1.Text = "" Then
                        MsgBox("Заполни тип местности!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                        TabControl6.SelectedIndex = 0

                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()


                        DataGridView15.Rows.Clear()
                        Try

                            For j = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(j)
                                j = 0
                                If DataGridView15.Columns.Count = 1 Then
                                    Exit For
                                End If

                            Next

                        Catch ex As Exception

                        End Try


                        GoTo 1


                    Else
                        ' Terrain types 0, 1 and 2 give 1, 0.65 and 0.4. Any other selected index
                        ' leaves Ctrn at 0, and because Ctrn multiplies both wind loads, they both
                        ' become zero.
                        If ComboBox1.SelectedIndex = 0 Then
                            Ctrn = 1
                        End If

                        If ComboBox1.SelectedIndex = 1 Then
                            Ctrn = 0.65
                        End If

                        If ComboBox1.SelectedIndex = 2 Then
                            Ctrn = 0.4
                        End If

                    End If


                Catch ex As Exception

                End Try

                ''Коэффициент надежности по ветру
                Try
                    ' A grid with no rows, or an empty diameter in row 1, aborts the run.
                    ' Otherwise kvet is chosen for the wind load on the bare wire.
                    If DataGridView9.RowCount = 0 Then

                        MsgBox("Заполни диаметр провода / кабеля!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                        TabControl4.SelectedIndex = 0

                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()


                        DataGridView15.Rows.Clear()
                        Try

                            For j = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(j)
                                j = 0
                                If DataGridView15.Columns.Count = 1 Then
                                    Exit For
                                End If

                            Next

                        Catch ex As Exception

                        End Try


                        GoTo 1

                    Else
                        If DataGridView9.Item(1, 1).Value = "" Then

                            MsgBox("Заполни диаметр провода / кабеля!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                            TabControl4.SelectedIndex = 0

                            DataGridView11.Rows.Clear()
                            DataGridView12.Rows.Clear()


                            DataGridView15.Rows.Clear()
                            Try

                                For j = 1 To DataGridView15.Columns.Count - 1
                                    DataGridView15.Columns.RemoveAt(j)
                                    j = 0
                                    If DataGridView15.Columns.Count = 1 Then
                                        Exit For
                                    End If

                                Next

                            Catch ex As Exception

                            End Try


                            GoTo 1

                        Else


                            ' PROEKT 1 always gives 1.1. PROEKT 2 gives 1.1 for a diameter of 20
                            ' or more and 1.2 below that. PROEKT 3 gives 1.1 for names in
                            ' DataGridView8 row rr that contain СИП-1, СИП-2 or СИП-4, and
                            ' otherwise applies the diameter rule. Any other PROEKT leaves kvet at
                            ' 0.
                            If PROEKT = 1 Then
                                kvet = 1.1
                            End If
                            If PROEKT = 2 Then
                                If CDbl(DataGridView9.Item(1, 1).Value) >= 20 Then
                                    kvet = 1.1
                                Else
                                    kvet = 1.2
                                End If
                            End If

                            If PROEKT = 3 Then

                                If DataGridView8.Item(0, rr).Value.ToString.Contains("СИП-1") Or _
                                DataGridView8.Item(0, rr).Value.ToString.Contains("СИП-2") Or _
                                DataGridView8.Item(0, rr).Value.ToString.Contains("СИП-4") Then

                                    kvet = 1.1
                                Else
                                    If CDbl(DataGridView9.Item(1, 1).Value) >= 20 Then
                                        kvet = 1.1
                                    Else
                                        kvet = 1.2
                                    End If

                                End If

                            End If

                        End If

                    End If

                Catch ex As Exception

                End Try

                ''''Ветровое давление
                If TextBox5.Text = "" Then

                    If TextBox4.Text = "" Then
                        MsgBox("Заполни ветровое давление или скорость ветра!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        TextBox5.Focus()
                        TabControl6.SelectedIndex = 0

                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()


                        DataGridView15.Rows.Clear()
                        Try

                            For j = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(j)
                                j = 0
                                If DataGridView15.Columns.Count = 1 Then
                                    Exit For
                                End If

                            Next

                        Catch ex As Exception

                        End Try

                        GoTo 1
                    Else
                        ' The pressure is read again with the same rule as before: TextBox5 if it
                        ' is filled, otherwise the speed squared over 1.6. This time it goes into
                        ' Cd, which drives both wind loads.
                        Cd = CDbl(TextBox4.Text) * CDbl(TextBox4.Text) / 1.6
                    End If

                Else
                    Cd = CDbl(TextBox5.Text)
                End If

                Try
                    ' These slots keep the climate inputs as typed: pressure, its combo, speed,
                    ' terrain and one more combo.
                    MASREZ(3) = TextBox5.Text.Replace(".", ",")
                    MASREZ(4) = ComboBox4.Text
                    MASREZ(5) = TextBox4.Text.Replace(".", ",")
                    MASREZ(6) = ComboBox1.Text
                    MASREZ(7) = ComboBox2.Text
                Catch ex As Exception

                End Try

                ' F15, kri and Cw are the wind multipliers from DataGridView14 rows 3, 2 and 1.
                F15 = CDbl(DataGridView14.Item(1, 3).Value.ToString.Replace(".", ","))
                kri = CDbl(DataGridView14.Item(1, 2).Value.ToString.Replace(".", ","))
                Cw = CDbl(DataGridView14.Item(1, 1).Value.ToString.Replace(".", ","))


                ' Wind on the bare wire is the product of all factors, the pressure Cd, the
                ' diameter and 0.001. With every factor equal to 1, Cd = 500 and d = 10, the
                ' result is 5.
                Gvt = B4 * B6 * Ctrn * kvet * Cd * bufl * Cw * kri * F15 * 0.001

                Try
                    MASREZ(28) = DataGridView14.Item(1, 4).Value.ToString.Replace(".", ",")
                    MASREZ(29) = DataGridView14.Item(1, 5).Value.ToString.Replace(".", ",")
                    MASREZ(30) = DataGridView14.Item(1, 6).Value.ToString.Replace(".", ",")
                Catch ex As Exception

                End Try

                ' The pressure used with ice is a quarter of Cd, but never less than 200. Cd = 500
                ' gives 125, which is raised to 200. Cd = 1000 gives 250.
                Output = Cd / 4
                If Output < 200 Then
                    Output = 200
                End If

                ' kvet is recomputed for the iced wire with its own rule. PROEKT 2 is now always
                ' 1.2, and PROEKT 3 is 1.1 for СИП-1, -2 or -4 and 1.2 otherwise, with no diameter
                ' test. This second value is the one later stored in MASREZ(43).
                If PROEKT = 1 Then
                    kvet = 1.1
                End If
                If PROEKT = 2 Then
                    kvet = 1.2
                End If

                If PROEKT = 3 Then

                    If DataGridView8.Item(0, rr).Value.ToString.Contains("СИП-1") Or _
                    DataGridView8.Item(0, rr).Value.ToString.Contains("СИП-2") Or _
                    DataGridView8.Item(0, rr).Value.ToString.Contains("СИП-4") Then

                        kvet = 1.1
                    Else
                        kvet = 1.2
                    End If
                End If


                ' Wind with ice acts on the iced diameter bufl + 2s, so d = 10 with s = 10 gives
                ' 30. The other multipliers are the same as for the bare wire.
                Gv = B4 * B6 * Ctrn * kvet * Output * (bufl + 2 * Kp * Kg * s) * Cw * kri * F15 * 0.001

                '''' Результирующая нагрузка на провод (см формулу 3.4.8. ZENTATIX)
                Gvet = Math.Sqrt(Math.Pow(Gct, 2) + Math.Pow(Gvt, 2))
                ' Gvet above combines the bare weight with the bare-wire wind, and F16 combines
                ' the iced weight Gcg with the iced wind Gv, each as √(a² + b²). With Gct = 3 and
                ' Gvt = 4 the resultant is 5.
                F16 = Math.Sqrt(Math.Pow(Gcg, 2) + Math.Pow(Gv, 2))


                ' The three resultants are shown in N/m before the division by B2. DataGridView12
                ' later multiplies by B2 again to show the same units.
                DataGridView11.Rows.Add()
                DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Результирующая нагрузка от массы провода и гололеда (без ветра), Н/м"
                DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(Gcg, "0.00")

                DataGridView11.Rows.Add()
                DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Результирующая нагрузка при ветре без гололёда, Н/м"
                DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(Gvet, "0.00")

                DataGridView11.Rows.Add()
                DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Результирующая нагрузка при ветре и гололёде, Н/м"
                DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(F16, "0.00")

                ' When row 3 is filled, B2 is row 3, plus row 2 for wire names containing "АС".
                ' With row 3 = 70 and row 2 = 11, an АС wire gets 81. If the row search throws,
                ' the Catch falls back to row 3 alone. If no DataGridView8 row is checked, the
                ' loop leaves B2 at 0.
                If DataGridView9.Item(1, 3).Value <> "" Then


                    Try


                        For ist = 0 To DataGridView8.Rows.Count - 1

                            If DataGridView8.Item(2, ist).Value = True Then

                                If DataGridView8.Item(0, ist).Value.ToString.Contains("АС") Then

                                    B2 = CDbl(DataGridView9.Item(1, 3).Value.ToString.Replace(".", ",")) + CDbl(DataGridView9.Item(1, 2).Value.ToString.Replace(".", ","))

                                Else
                                    B2 = CDbl(DataGridView9.Item(1, 3).Value.ToString.Replace(".", ","))
                                End If


                                Exit For

                            End If
                        Next


                    Catch ex As Exception

                        B2 = CDbl(DataGridView9.Item(1, 3).Value.ToString.Replace(".", ","))
                    End Try


                Else

                    ' When row 3 is empty, row 2 becomes mandatory and is used alone as B2.
                    If DataGridView9.Item(1, 2).Value = "" Then

                        MsgBox("Заполни сечение жилы!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                        TabControl4.SelectedIndex = 0

                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()


                        DataGridView15.Rows.Clear()
                        Try

                            For j = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(j)
                                j = 0
                                If DataGridView15.Columns.Count = 1 Then
                                    Exit For
                                End If

                            Next

                        Catch ex As Exception

                        End Try


                        GoTo 1


                    Else

                        B2 = CDbl(DataGridView9.Item(1, 2).Value.ToString.Replace(".", ","))


                        Try


                            For ist = 0 To DataGridView8.Rows.Count - 1

                                If DataGridView8.Item(2, ist).Value = True Then

                                    If DataGridView8.Item(0, ist).Value.ToString.Contains("СИП-4") Then
                                    End If

                                    Exit For

                                End If
                            Next


                        Catch ex As Exception

                        End Try

                    End If

                End If

            Catch ex As Exception
                ' Any exception in the load block ends up here, such as a non-numeric cell in
                ' DataGridView14. The run stops after the output grids are cleared and trimmed.
                MsgBox("Ошибка в расчете удельных механических нагрузок!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                DataGridView11.Rows.Clear()
                DataGridView12.Rows.Clear()


                DataGridView15.Rows.Clear()
                Try

                    For j = 1 To DataGridView15.Columns.Count - 1
                        DataGridView15.Columns.RemoveAt(j)
                        j = 0
                        If DataGridView15.Columns.Count = 1 Then
                            Exit For
                        End If

                    Next

                Catch ex1 As Exception

                End Try

                GoTo 1
            End Try


            Try
                ' The cross-section is kept in slot 16 and is used later to turn stresses into
                ' forces.
                MASREZ(16) = B2
            Catch ex As Exception

            End Try

            Dim v As Double = 0
            Dim tNagr As Double = 0

            Try

                ''''Вычленяем допустимое напряжение Gmax
                Try
                    ' With the permissible-stress label in row 10, rows 10 and 11 hold Gtmin and
                    ' Gtsr directly. Otherwise row 10 is divided by B2 to get Gtmin, and Gtsr is a
                    ' fraction of it: 0.75 for СИП-3 or sections under 120, and 0.666666 for 120
                    ' and above. Row 10 = 7000 with B2 = 70 gives Gtmin 100 and Gtsr 75.
                    If DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)" Then
                        Gtsr = CDbl(DataGridView9.Item(1, 11).Value)
                        Gtmin = CDbl(DataGridView9.Item(1, 10).Value)
                    Else
                        Gtmin = CDbl(DataGridView9.Item(1, 10).Value) / B2

                        'ПУЭ СТР.87 таблица 2.5.7
                        If KOLSIP = 1 Then
                            Gtsr = 0.75 * Gtmin
                        Else
                            If B2 >= 120 Then
                                Gtsr = 0.666666 * Gtmin
                            Else
                                Gtsr = 0.75 * Gtmin
                            End If
                        End If

                    End If
                Catch ex As Exception
                    ' On this abort path only DataGridView11 is cleared. DataGridView12 and
                    ' DataGridView15 keep whatever they held.
                    MsgBox("Заполните напряжения в проводе!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    DataGridView11.Rows.Clear()
                    GoTo 1
                End Try

                ''''Пересчитываем результирующие нагрузки на 1 мм2       
                Gct = Gct / B2
                ' The seven loads are divided by the cross-section, giving load per unit length
                ' per unit of section, which is the form the stress formulas below expect. Gct =
                ' 0.981 with B2 = 70 becomes about 0.0140.
                Gcp = Gcp / B2
                Gcg = Gcg / B2
                Gvt = Gvt / B2
                Gv = Gv / B2
                Gvet = Gvet / B2
                F16 = F16 / B2


                ' Emod and alfa, from DataGridView9 rows 7 and 8, are the elastic modulus and
                ' thermal coefficient used by the critical spans and the state equation.
                Emod = CDbl(DataGridView9.Item(1, 7).Value)
                alfa = CDbl(DataGridView9.Item(1, 8).Value)


                Try
                    ' Specific loads and wind factors are stored with CStr, so they keep full
                    ' precision rather than the two decimals used for the grids.
                    MASREZ(33) = CStr(Gct)
                    MASREZ(34) = CStr(Gcp)
                    MASREZ(35) = CStr(Gcg)
                    MASREZ(36) = CStr(Gvt)
                    MASREZ(37) = CStr(Gv)

                    MASREZ(38) = CStr(Gvet)
                    MASREZ(39) = CStr(F16)

                    MASREZ(40) = CStr(B4)
                    MASREZ(41) = CStr(B6)
                    MASREZ(42) = CStr(Ctrn)
                    MASREZ(43) = CStr(kvet)
                Catch ex As Exception

                End Try

                ''Проверяем заполненность полей
                Try
                    ' All four temperature boxes must be filled. Each one is parsed into a
                    ' temperature used by a separate load case.
                    If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Or TextBox34.Text = "" Then
                        MsgBox("Заполни параметры температур!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        TextBox1.Focus()
                        TabControl6.SelectedIndex = 0


                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()


                        DataGridView15.Rows.Clear()
                        Try

                            For j = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(j)
                                j = 0
                                If DataGridView15.Columns.Count = 1 Then
                                    Exit For
                                End If

                            Next

                        Catch ex As Exception

                        End Try

                        GoTo 1
                    End If
                Catch ex As Exception

                End Try


                ' The minimum air temperature may not fall below the wire's own minimum in
                ' DataGridView9 row 4. A lower value aborts before any critical span is computed.
                tmin = CDbl(TextBox2.Text.Replace(".", ","))
                If tmin < CDbl(DataGridView9.Item(1, 4).Value) Then

                    MsgBox("tмин меньше минимальной допустимой tмин провода!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                    TabControl4.SelectedIndex = 0

                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()


                    DataGridView15.Rows.Clear()
                    Try

                        For j = 1 To DataGridView15.Columns.Count - 1
                            DataGridView15.Columns.RemoveAt(j)
                            j = 0
                            If DataGridView15.Columns.Count = 1 Then
                                Exit For
                            End If

                        Next

                    Catch ex As Exception

                    End Try


                    GoTo 1
                End If
                ' tsr and tmax come from TextBox3 and TextBox1, and tmin comes from TextBox2
                ' checked just above.
                tsr = CDbl(TextBox3.Text.Replace(".", ","))
                tmax = CDbl(TextBox1.Text.Replace(".", ","))
                Try
                    ' Slots 8 to 12 hold the temperature texts and slots 17 to 23 the wire
                    ' properties, all with commas as the decimal separator.
                    MASREZ(8) = TextBox1.Text.Replace(".", ",")
                    MASREZ(9) = TextBox2.Text.Replace(".", ",")
                    MASREZ(10) = TextBox3.Text.Replace(".", ",")
                    MASREZ(11) = TextBox34.Text.Replace(".", ",")
                    MASREZ(12) = TextBox15.Text.Replace(".", ",")

                    MASREZ(17) = DataGridView9.Item(1, 4).Value.ToString.Replace(".", ",")
                    MASREZ(18) = DataGridView9.Item(1, 5).Value.ToString.Replace(".", ",")

                    MASREZ(19) = DataGridView9.Item(1, 7).Value.ToString.Replace(".", ",")
                    MASREZ(20) = DataGridView9.Item(1, 8).Value.ToString.Replace(".", ",")

                    MASREZ(21) = DataGridView9.Item(1, 9).Value.ToString.Replace(".", ",")
                    MASREZ(22) = DataGridView9.Item(1, 10).Value.ToString.Replace(".", ",")
                    MASREZ(23) = DataGridView9.Item(1, 11).Value.ToString.Replace(".", ",")
                Catch ex As Exception

                End Try

                ''''Расчет критического пролета No1 (лучше ищите в ZENTATIX или ПУЭ)  -------------------------------------
                Try
                    ' Lkr1 = (2·Gtsr/Gct)·√(6·((Gtsr − Gtmin)/E + α·(tsr − tmin))/(1 −
                    ' (Gtsr/Gtmin)²)). Double arithmetic does not throw on the root of a negative
                    ' number or on a zero divisor; it gives NaN or Infinity, and the regime choice
                    ' below tests for NaN.
                    Lkr1 = 2 * Gtsr / Gct * Math.Sqrt(6 * ((Gtsr - Gtmin) / Emod + alfa * (tsr - tmin)) / (1 - Math.Pow(Gtsr / Gtmin, 2)))
                Catch ex As Exception

                End Try


                DataGridView11.Rows.Add()
                DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Длина критического пролета №1, м"
                DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(Lkr1, "0.00")
                Try
                    MASREZ(44) = Format(Lkr1, "0.00")
                Catch ex As Exception

                End Try
                ''''Расчет критического пролета No2
                tgol = CDbl(TextBox34.Text.Replace(".", ","))
                ' tgol and tvet are the temperatures of the ice case and the wind case. They go
                ' both into the governing-load choice and into the individual stress solves.
                tvet = CDbl(TextBox15.Text.Replace(".", ","))

                '''Выбираем наибольшую результирующую нагрузку
                If F16 >= Gvet Then
                    ' The larger resultant sets the governing load. F16 (ice with wind) comes with
                    ' tgol, and Gvet (wind only) comes with tvet. Ties go to the ice case.
                    v = F16
                    tNagr = tgol

                Else
                    v = Gvet
                    tNagr = tvet

                End If


                Try
                    ' MASREZ(100) holds Gtmin, at the top of the range cleared at the start of the
                    ' run.
                    MASREZ(47) = Format(v, "0.00")
                    MASREZ(48) = Format(tNagr, "0.00")
                    MASREZ(100) = Format(Gtmin, "0.00")
                Catch ex As Exception

                End Try

                'Расчет критического пролета
                Try
                    ' Lkr2 = 4.9·Gtmin/Gct·√(α·(tNagr − tmin)/((v/Gct)² − 1)). When the governing
                    ' load equals the bare weight, the denominator is zero and the result is
                    ' Infinity rather than an exception.
                    Lkr2 = 4.9 * Gtmin / Gct * Math.Sqrt(alfa * (tNagr - tmin) / (Math.Pow(v / Gct, 2) - 1))
                Catch ex As Exception

                End Try


                DataGridView11.Rows.Add()
                DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Длина критического пролета №2, м"
                DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(Lkr2, "0.00")


                Try
                    MASREZ(45) = Format(Lkr2, "0.00")
                Catch ex As Exception

                End Try

                ''''Расчет критического пролета No3

                Try

                    ' Lkr3 mixes the two permissible stresses: the numerator uses (Gtmin − Gtsr)/E
                    ' plus the thermal term from tsr to tNagr, and the denominator subtracts
                    ' (Gtmin/Gtsr)² from (v/Gct)².
                    Lkr3 = 4.9 * Gtmin / Gct * Math.Sqrt(((Gtmin - Gtsr) / Emod + alfa * (tNagr - tsr)) / (Math.Pow(v / Gct, 2) - Math.Pow(Gtmin / Gtsr, 2)))
                Catch ex As Exception

                End Try


                DataGridView11.Rows.Add()
                DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Длина критического пролета №3, м"
                DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(Lkr3, "0.00")

                Try
                    MASREZ(46) = Format(Lkr3, "0.00")
                Catch ex As Exception

                End Try

                ''''--------------------------------------------------------------------------

                If TextBox32.Text = "" Then


                    ' On this path only DataGridView11 is cleared before leaving.
                    MsgBox("Установи длину пролета!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    DataGridView11.Rows.Clear()
                    GoTo 1
                End If

                ''''Выбор исходного режима
                Try
                    ' With all three spans finite, the descending order Lkr1 > Lkr2 > Lkr3 splits
                    ' at Lkr2: minimum temperature below it, maximum load above it. The ascending
                    ' order splits at Lkr1 and Lkr3 into minimum temperature, mean temperature and
                    ' maximum load. For example, Lkr1 = 150, Lkr2 = 100, Lkr3 = 60 and Lpr = 120
                    ' select maximum load, using v, tNagr and Gtmin.
                    If Double.IsNaN(Lkr1) = False And Double.IsNaN(Lkr2) = False And Double.IsNaN(Lkr3) = False Then
                        If Lkr1 > Lkr2 And Lkr2 > Lkr3 And Lpr > Lkr2 Then
                            tRegim = tNagr
                            gRegim = v
                            sRegim = Gtmin
                            REG = "максимальной нагрузки"
                        End If

                        If Lkr1 > Lkr2 And Lkr2 > Lkr3 And Lpr < Lkr2 Then
                            tRegim = tmin
                            gRegim = Gct
                            sRegim = Gtmin
                            REG = "минимальной t"

                        End If

                        If Lkr1 < Lkr2 And Lkr2 < Lkr3 And Lpr < Lkr1 Then
                            tRegim = tmin
                            gRegim = Gct
                            sRegim = Gtmin
                            REG = "минимальной t"

                        End If

                        If Lkr1 < Lkr2 And Lkr2 < Lkr3 And Lpr > Lkr1 And Lpr < Lkr3 Then
                            tRegim = tsr
                            gRegim = Gct
                            sRegim = Gtsr
                            REG = "среднегодовой t"
                        End If

                        If Lkr1 < Lkr2 And Lkr2 < Lkr3 And Lpr > Lkr3 Then
                            tRegim = tNagr
                            gRegim = v
                            sRegim = Gtmin
                            REG = "максимальной нагрузки"
                        End If
                    End If


                    ' If only Lkr1 is NaN, the split is at Lkr3 between mean temperature and
                    ' maximum load. If only Lkr3 is NaN, the split is at Lkr1 between minimum and
                    ' mean temperature.
                    If Double.IsNaN(Lkr1) = True And Double.IsNaN(Lkr3) = False Then
                        If Lpr > Lkr3 Then
                            tRegim = tNagr
                            gRegim = v
                            sRegim = Gtmin
                            REG = "максимальной нагрузки"
                        End If
                        If Lpr < Lkr3 Then
                            tRegim = tsr
                            gRegim = Gct
                            sRegim = Gtsr
                            REG = "среднегодовой t"
                        End If
                    End If

                    If Double.IsNaN(Lkr1) = False And Double.IsNaN(Lkr3) = True Then
                        If Lpr > Lkr1 Then
                            tRegim = tsr
                            gRegim = Gct
                            sRegim = Gtsr
                            REG = "среднегодовой t"

                        End If
                        If Lpr < Lkr1 Then
                            tRegim = tmin
                            gRegim = Gct
                            sRegim = Gtmin
                            REG = "минимальной t"
                        End If
                    End If

                    ' If both Lkr1 and Lkr3 are NaN, the mean-temperature regime is used whatever
                    ' the span.
                    If Double.IsNaN(Lkr1) And Double.IsNaN(Lkr3) Then
                        tRegim = tsr
                        gRegim = Gct
                        sRegim = Gtsr
                        REG = "среднегодовой t"
                    End If


                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

            Try


                ' When no case matched, REG is empty and the three regime values stay 0. This
                ' happens when the span equals a bound exactly, when Lkr2 is NaN while Lkr1 and
                ' Lkr3 are finite, or when the finite spans are in neither order.
                MASREZ(49) = REG
                MASREZ(50) = CStr(tRegim)
                MASREZ(51) = Format(sRegim, "0.00")
                MASREZ(52) = Format(gRegim, "0.00")

            Catch ex As Exception

            End Try


            ''''Проверяем услвия прочности провода
            Dim sigTmin As Double = 0
            Dim sigGV As Double = 0
            Dim sigTsr As Double = 0
            Dim sigTmax As Double = 0
            Dim sigGol As Double = 0
            Dim sigVet As Double = 0

            Try

                Dim arga As Double = 0
                Dim argb As Double = 0
                ' Each stress below solves σ³ + aσ² + b = 0. Here a = −(σ0 − g0²L²E/(24σ0²) − αE(t
                ' − t0)), built from the regime (σ0, g0, t0) and the case temperature t, and b =
                ' −g²L²E/24 for the case load g. dSig starts at Gtmin so that the loop runs at
                ' least once whenever Gtmin exceeds 0.01.
                Dim dSig As Double = Gtmin
                Dim Sig As Double = Gtmin
                Dim EPS As Double = 0.01

                ''''Напряжение при минимальной температуре
                Try

                    arga = -(sRegim - gRegim * gRegim * Lpr * Lpr * Emod / (24 * sRegim * sRegim) - alfa * Emod * (tmin - tRegim))
                    argb = -Gct * Gct * Lpr * Lpr * Emod / 24

                    ' Newton steps σ ← σ − f/f′ with f′ = 3σ² + 2aσ, starting from Gtmin and
                    ' stopping once a step is 0.01 or smaller. A NaN step also ends the loop,
                    ' because comparing NaN with EPS gives False, and the stress is then NaN
                    ' instead of an exception.
                    Do While Math.Abs(dSig) > EPS
                        dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                        Sig = Sig - dSig
                    Loop

                    sigTmin = Sig
                Catch ex As Exception

                End Try

                ''''Напряжение при ветре и гололёде
                dSig = Gtmin
                ' Ice with wind uses tgol and the resultant F16, and both solve values are reset
                ' to Gtmin so this case does not start from the previous root.
                Sig = Gtmin

                Try

                    arga = -(sRegim - gRegim * gRegim * Lpr * Lpr * Emod / (24 * sRegim * sRegim) - alfa * Emod * (tgol - tRegim))
                    argb = -F16 * F16 * Lpr * Lpr * Emod / 24

                    Do While Math.Abs(dSig) > EPS
                        dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                        Sig = Sig - dSig
                    Loop

                    sigGV = Sig
                Catch ex As Exception

                End Try

                ''''Напряжение при среднегодовой температуре
                dSig = Gtmin
                ' The mean-temperature case uses the bare-wire load Gct at tsr.
                Sig = Gtmin

                Try

                    arga = -(sRegim - gRegim * gRegim * Lpr * Lpr * Emod / (24 * sRegim * sRegim) - alfa * Emod * (tsr - tRegim))
                    argb = -Gct * Gct * Lpr * Lpr * Emod / 24

                    Do While Math.Abs(dSig) > EPS
                        dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                        Sig = Sig - dSig
                    Loop

                    sigTsr = Sig
                Catch ex As Exception

                End Try

                ''''Напряжение при максимальной температуре
                dSig = Gtmin
                ' The maximum-temperature case uses the bare-wire load at tmax. Its stress feeds
                ' the sag when tmax is above the critical temperature.
                Sig = Gtmin

                Try

                    arga = -(sRegim - gRegim * gRegim * Lpr * Lpr * Emod / (24 * sRegim * sRegim) - alfa * Emod * (tmax - tRegim))
                    argb = -Gct * Gct * Lpr * Lpr * Emod / 24

                    Do While Math.Abs(dSig) > EPS
                        dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                        Sig = Sig - dSig
                    Loop

                    sigTmax = Sig
                Catch ex As Exception

                End Try

                ''''Напряжение при ветре без гололёда
                dSig = Gtmin
                ' Wind without ice uses tvet and Gvet.
                Sig = Gtmin

                Try

                    arga = -(sRegim - gRegim * gRegim * Lpr * Lpr * Emod / (24 * sRegim * sRegim) - alfa * Emod * (tvet - tRegim))
                    argb = -Gvet * Gvet * Lpr * Lpr * Emod / 24

                    Do While Math.Abs(dSig) > EPS
                        dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                        Sig = Sig - dSig
                    Loop

                    sigVet = Sig
                Catch ex As Exception

                End Try

                ''''Напряжение при гололёде без ветра
                dSig = Gtmin
                ' Ice without wind uses tgol and Gcg. Its stress feeds both the critical
                ' temperature and the ice-case sag.
                Sig = Gtmin

                Try

                    arga = -(sRegim - gRegim * gRegim * Lpr * Lpr * Emod / (24 * sRegim * sRegim) - alfa * Emod * (tgol - tRegim))
                    argb = -Gcg * Gcg * Lpr * Lpr * Emod / 24

                    Do While Math.Abs(dSig) > EPS
                        dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                        Sig = Sig - dSig
                    Loop

                    sigGol = Sig
                Catch ex As Exception

                End Try

                Try


                    ' Truncation compares whole units only: a computed 100.9 against a limit of
                    ' 100 passes, while 101.2 fails. The mean-temperature stress is checked
                    ' against Gtsr and every other case against Gtmin. NaN stresses compare as
                    ' False and never fail this check.
                    If Math.Truncate(Gtmin) < Math.Truncate(sigGV) Or
                        Math.Truncate(Gtmin) < Math.Truncate(sigTmin) Or
                        Math.Truncate(Gtsr) < Math.Truncate(sigTsr) Or
                        Math.Truncate(Gtmin) < Math.Truncate(sigVet) Or
                        Math.Truncate(Gtmin) < Math.Truncate(sigGol) Or
                        Math.Truncate(Gtmin) < Math.Truncate(sigTmax) Then

                        MsgBox("Механической прочности провода недостаточно для условий проектируемой линии!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        ' On this failure only DataGridView11 is cleared before leaving.
                        DataGridView11.Rows.Clear()

                        GoTo 1

                    End If

                Catch ex As Exception

                End Try

                Dim tkr As Double = 0
                fmax = 0

                ' Vas is the absolute difference between TextBox20 + TextBox26 and TextBox28 +
                ' TextBox27; 10 + 2 against 9 + 1 gives 2. A zero Vas leaves the reduced span
                ' equal to Lpr.
                Dim Vas As Double = Math.Abs(CDbl(TextBox20.Text) + CDbl(TextBox26.Text) - (CDbl(TextBox28.Text) + CDbl(TextBox27.Text)))

                Dim Lpriv As Double = 0
                Dim tRezh As Double = 0
                Dim bufl1 As Double = 0
                Dim Op As Double = 0
                Dim xmin As Double = 0
                Dim dh As Double = 0
                Dim dhmin As Double = 0
                ' tkr = tgol + σgol·(1 − Gct/Gcg)/(αE). Comparing it with tmax decides whether the
                ' largest sag is taken at tmax with the bare weight or in the ice case with Gcg.
                Try
                    ''''Критическая температура
                    tkr = tgol + sigGol * (1 - Gct / Gcg) / (alfa * Emod)

                    ' bufl1 is the height in TextBox20 minus the required clearance in
                    ' DataGridView14 row 0, for example 9.5 − 6 = 3.5. It is the sag allowance
                    ' used in the Op formula.
                    bufl1 = CDbl(TextBox20.Text) - CDbl(DataGridView14.Item(1, 0).Value.ToString.Replace(".", ","))

                    ' fmax = g·L²/(8σ) for the chosen case; Gct = 0.014, L = 100 and σ = 50 give
                    ' 0.35. Qm, Vm and rezh keep the stress, load and case name for the clearance
                    ' scan and for DataGridView17.
                    If tmax > tkr Then

                        fmax = Gct * Lpr * Lpr / (8 * sigTmax)

                        Qm = sigTmax
                        Vm = Gct
                        tRezh = tmax
                        rezh = "Режим Tmax"

                    Else
                        fmax = Gcg * Lpr * Lpr / (8 * sigGol)
                        Qm = sigGol
                        Vm = Gcg
                        tRezh = tgol
                        rezh = "Режим гололёда"
                    End If


                    Try
                        MASREZ(57) = Format(tkr, "0.00")
                        MASREZ(58) = Format(fmax, "0.00")
                        MASREZ(59) = Format(bufl1, "0.00")
                    Catch ex As Exception

                    End Try

                    arga = 0
                    argb = 0
                    Dim argc As Double = 0
                    ' Op is the positive root L of a·L⁴ − b·L² − c = 0, taken through L² = (b +
                    ' √(b² + 4ac))/(2a) with the three coefficients built here.
                    arga = Vm / (8 * bufl1) + gRegim * gRegim * Emod / (24 * sRegim * sRegim)
                    argb = alfa * Emod * (tRegim - tRezh) + sRegim
                    argc = 8 * bufl1 * bufl1 * Emod / 3

                    Op = Math.Sqrt((argb + Math.Sqrt(argb * argb + 4 * arga * argc)) / (2 * arga))

                    '''Находим габарит - это основное условие для ZENTATIX
                    Try
                        Dim tt As Double = 0
                        Dim X As Double = 0

                        ' tt runs from 0 to 500, and LGABARIT is called with tt and X each time.
                        ' Once tt exceeds X after a call, Op becomes tt − 1 and the loop stops. If
                        ' that never happens, the closed-form Op from above is kept.
                        For tt = 0 To 500

                            LGABARIT(tt, X)


                            'Проверка на окончание цикла
                            If tt > X Then

                                Op = tt - 1

                                Exit For

                            End If

                        Next
                    Catch ex As Exception

                    End Try

                    Try
                        ' Slot 61 keeps t, the first stringing temperature, beside the rounded Op
                        ' in slot 60.
                        MASREZ(60) = Format(Op, "0")
                        MASREZ(61) = CStr(t)
                    Catch ex As Exception

                    End Try

                    ' The reduced span is Lpr + 2·Qm·Vas/(Lpr·Vm). With Lpr = 100, Qm = 60, Vas =
                    ' 2 and Vm = 0.03 it becomes 100 + 240/3 = 180.
                    Lpriv = Lpr + 2 * Qm * Vas / (Lpr * Vm)

                    Dim Va As Double = CDbl(TextBox26.Text)
                    Dim Vb As Double = CDbl(TextBox27.Text)
                    Dim Hop As Double = 0

                    ' A reduced span longer than twice Lpr only triggers a warning. No sag tables
                    ' are filled, and the run continues to the closing steps with DataGridView12
                    ' and DataGridView15 empty.
                    If Lpriv > 2 * Lpr Then
                        MsgBox("Необходимо проверить опору на вырывание!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                    Else
                        ' In the level case the reduced span equals Lpr and TextBox26 equals
                        ' TextBox27. The lowest point is then at mid-span, dhmin is 0 and the
                        ' clearance is TextBox20 minus fmax.
                        If Lpriv = Lpr And Va = Vb Then

                            fmax = Vm * Lpriv * Lpriv / (8 * Qm)

                            xmin = Lpr / 2

                            Lpriv = Lpr
                            Hop = CDbl(TextBox20.Text)

                            dhmin = 0

                            DataGridView11.Rows.Add()
                            DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Максимальная стрела провеса, м"
                            DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(fmax, "0.00")

                            DataGridView11.Rows.Add()
                            DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Минимальный габарит, м"
                            DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(Hop - fmax, "0.00")

                            ' A clearance below the required value in DataGridView14 row 0 is
                            ' painted red and sets flagGab. The tables are still filled, so the
                            ' user can see the figures.
                            If Hop - fmax < CDbl(DataGridView14.Item(1, 0).Value) Then

                                flagGab = 1

                                DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Style.BackColor = Color.Red
                            End If



                            ' The distance from the support named in TextBox30 to the lowest point
                            ' is half the span in the level case.
                            DataGridView11.Rows.Add()
                            DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Расстояние от опоры №" & TextBox30.Text & " до низшей точки, м"
                            DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(Lpr / 2, "0.00")

                            DataGridView11.Rows.Add()
                            DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Габаритный пролет, м"
                            DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(Op, "0.00")

                            ''''Проверка габарита на соответствие длине участка трассы 
                            If Op < Lpr Then
                                ' Unlike the clearance check, a gabarit span shorter than the real
                                ' span aborts the run, after the cell is painted red.
                                MsgBox("Габаритный пролет меньше длины участка трассы!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Style.BackColor = Color.Red

                                GoTo 1

                            End If


                            Try

                                ' Six rows are filled, one per climatic case. Columns 1 to 5 hold
                                ' the temperature, stress, load in N/m (the specific load times
                                ' B2), sag at xmin and clearance there.
                                DataGridView12.Rows.Clear()

                                DataGridView12.RowCount = 6


                                DataGridView12.Item(0, 0).Value = "Ветер и гололёд"
                                DataGridView12.Item(1, 0).Value = CStr(tgol)
                                DataGridView12.Item(2, 0).Value = Format(sigGV, "0.00")
                                ' F16·B2 undoes the earlier division, so this column shows N/m
                                ' like DataGridView11.
                                DataGridView12.Item(3, 0).Value = Format(F16 * B2, "0.00")

                                Dim X As Double = 0
                                Dim Y As Double = 0

                                Dim Z As Double = 0
                                Z = F16 / (2 * sigGV) * xmin * (Lpriv - xmin)

                                ' Z is the total sag under the resultant, and it is split into X =
                                ' Z·Gcg/F16 and Y = Z·Gv/F16 through the square-root form. With
                                ' Gcg = 3, Gv = 4 and Z = 1: Y = √(1/(1 + 9/16)) = 0.8 and X =
                                ' 0.8·3/4 = 0.6. Only X is taken off the height in column 5.
                                Y = Z * Math.Sqrt(1 / (1 + Gcg * Gcg / (Gv * Gv)))

                                X = Y * Gcg / Gv

                                DataGridView12.Item(4, 0).Value = "В=" & Format(X, "0.00") & "; " & "Г=" & Format(Y, "0.00")
                                DataGridView12.Item(5, 0).Value = Format(Hop - dhmin - X, "0.00")



                                DataGridView12.Item(0, 1).Value = "Максимальная температура"
                                DataGridView12.Item(1, 1).Value = CStr(tmax)
                                DataGridView12.Item(2, 1).Value = Format(sigTmax, "0.00")
                                DataGridView12.Item(3, 1).Value = Format(Gct * B2, "0.00")
                                ' Sag at a point x is g/(2σ)·x·(Lpriv − x). At mid-span of a level
                                ' span this equals gL²/(8σ), the same as fmax.
                                DataGridView12.Item(4, 1).Value = Format(Gct / (2 * sigTmax) * xmin * (Lpriv - xmin), "0.00")
                                DataGridView12.Item(5, 1).Value = Format(Hop - dhmin - Gct / (2 * sigTmax) * xmin * (Lpriv - xmin), "0.00")

                                DataGridView12.Item(0, 2).Value = "Минимальная температура"
                                DataGridView12.Item(1, 2).Value = CStr(tmin)
                                DataGridView12.Item(2, 2).Value = Format(sigTmin, "0.00")
                                DataGridView12.Item(3, 2).Value = Format(Gct * B2, "0.00")
                                DataGridView12.Item(4, 2).Value = Format(Gct / (2 * sigTmin) * xmin * (Lpriv - xmin), "0.00")

                                ''''Переменная для настоящей минимальной стрелы провеса (с учетом значимости цифры при округлении
                                ''''0.001 и более)
                                StrelaStr = Format(Gct / (2 * sigTmin) * xmin * (Lpriv - xmin), "0.000")

                                'Переменная для настоящей минимальной стрелы провеса для ее вывода на рисунке
                                Strela = Gct / (2 * sigTmin) * xmin * (Lpriv - xmin)

                                DataGridView12.Item(5, 2).Value = Format(Hop - dhmin - Gct / (2 * sigTmin) * xmin * (Lpriv - xmin), "0.00")

                                DataGridView12.Item(0, 3).Value = "Среднегодовая температура"
                                DataGridView12.Item(1, 3).Value = CStr(tsr)
                                DataGridView12.Item(2, 3).Value = Format(sigTsr, "0.00")
                                DataGridView12.Item(3, 3).Value = Format(Gct * B2, "0.00")
                                DataGridView12.Item(4, 3).Value = Format(Gct / (2 * sigTsr) * xmin * (Lpriv - xmin), "0.00")
                                DataGridView12.Item(5, 3).Value = Format(Hop - dhmin - Gct / (2 * sigTsr) * xmin * (Lpriv - xmin), "0.00")

                                DataGridView12.Item(0, 4).Value = "Гололед (без ветра)"
                                DataGridView12.Item(1, 4).Value = CStr(tgol)
                                DataGridView12.Item(2, 4).Value = Format(sigGol, "0.00")
                                DataGridView12.Item(3, 4).Value = Format(Gcg * B2, "0.00")
                                DataGridView12.Item(4, 4).Value = Format(Gcg / (2 * sigGol) * xmin * (Lpriv - xmin), "0.00")
                                DataGridView12.Item(5, 4).Value = Format(Hop - dhmin - Gcg / (2 * sigGol) * xmin * (Lpriv - xmin), "0.00")

                                DataGridView12.Item(0, 5).Value = "Ветер (без гололёда)"
                                DataGridView12.Item(1, 5).Value = CStr(tvet)
                                DataGridView12.Item(2, 5).Value = Format(sigVet, "0.00")
                                DataGridView12.Item(3, 5).Value = Format(Gvet * B2, "0.00")

                                X = 0
                                Y = 0
                                Z = 0

                                Z = Gvet / (2 * sigVet) * xmin * (Lpriv - xmin)
                                Y = Z * Math.Sqrt(1 / (1 + Gct * Gct / (Gvt * Gvt)))
                                X = Y * Gct / Gvt

                                DataGridView12.Item(4, 5).Value = "В=" & Format(X, "0.00") & "; " & "Г=" & Format(Y, "0.00")
                                DataGridView12.Item(5, 5).Value = Format(Hop - dhmin - X, "0.00")

                            Catch ex As Exception

                            End Try

                            'Расчет с таблицей при TEMPERATURAH
                            Try

                                Dim PoperYasn As Double = 0

                                ' The stringing table uses the span in TextBox46 when that box
                                ' holds a value other than "" or "0"; otherwise it uses the real
                                ' span.
                                If Not TextBox46.Text = "" And Not TextBox46.Text = Nothing And Not TextBox46.Text = "0" Then
                                    PoperYasn = CDbl(TextBox46.Text.Replace(".", ","))
                                Else
                                    PoperYasn = Lpr
                                End If


                                Dim Vyas As Double = 0
                                Dim gyas As Double = 0
                                Dim nyas As Double = 0

                                Dim Rregim As String = ""

                                ' If that span differs from Lpr by more than 5 percent, REZHIMMON
                                ' fills Vyas, gyas, nyas and Rregim for it. Otherwise the regime
                                ' found above is reused. Lpr = 100 with 110 gives 9.09 and
                                ' triggers the call; with 103 it gives 2.9 and the regime is
                                ' reused. tNagr passed here is still the governing-load
                                ' temperature, because it is overwritten only afterwards.
                                If Math.Abs((Lpr - PoperYasn) * 100 / PoperYasn) > 5 Then
                                    REZHIMMON(Gtsr, Gct, Gtmin, Emod, alfa, tsr, tmin, tNagr, v, PoperYasn, Vyas, gyas, nyas, Rregim)
                                Else
                                    Vyas = tRegim
                                    gyas = gRegim
                                    nyas = sRegim
                                    Rregim = REG
                                End If

                                arga = 0
                                argb = 0
                                dSig = 100
                                Sig = 100


                                Dim bufvet4 As Double = 0
                                ' From here on tNagr is reused as the column temperature, starting
                                ' at t from DataGridView9 row 6.
                                tNagr = t
                                EPS = 0.01


                                ' Columns are dropped and rebuilt on every run. Column 0 holds the
                                ' six row captions and fills the spare width, and each temperature
                                ' column is 60 pixels wide.
                                DataGridView15.Rows.Clear()
                                DataGridView15.Columns.Clear()


                                DataGridView15.RowCount = 6
                                DataGridView15.ColumnCount = 1

                                DataGridView15.Item(0, 0).Value = "Температура монтажа, гр.С"
                                DataGridView15.Item(0, 1).Value = "Монтажные нагрузки, кН"
                                DataGridView15.Item(0, 2).Value = "Напряжение в проводе, МПа"
                                DataGridView15.Item(0, 3).Value = "Монтажная стрела провеса, м"
                                DataGridView15.Item(0, 4).Value = "Габарит, м"
                                DataGridView15.Item(0, 5).Value = "Расстояние от опоры №" & TextBox30.Text & " до габарита, м"


                                DataGridView15.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
                                DataGridView15.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                                DataGridView15.Columns(0).HeaderText = "Параметр при t, гр.С"
                                DataGridView15.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                                DataGridView15.Columns.Add(CStr(tNagr), CStr(tNagr))
                                With DataGridView15.Columns(DataGridView15.Columns.Count - 1)
                                    .Width = 60
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With


                                dSig = Gtmin
                                Sig = Gtmin
                                Try

                                    ' The solve uses the table span PoperYasn and the regime from
                                    ' REZHIMMON or from above, but the sag and clearance rows
                                    ' below still use xmin and Lpriv from the main span.
                                    arga = -(nyas - gyas * gyas * PoperYasn * PoperYasn * Emod / (24 * nyas * nyas) - alfa * Emod * (tNagr - Vyas))
                                    argb = -Gct * Gct * PoperYasn * PoperYasn * Emod / 24


                                    Do While Math.Abs(dSig) > EPS
                                        dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                                        Sig = Sig - dSig
                                    Loop

                                    bufvet4 = Sig

                                Catch ex As Exception

                                End Try

                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 0).Value = CStr(tNagr)
                                ' Stress times cross-section gives the force in newtons, and
                                ' dividing by 1000 gives kN: 50 × 70 = 3500, shown as 3.50.
                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 1).Value = Format(bufvet4 * B2 / 1000, "0.00")
                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 2).Value = Format(bufvet4, "0.00")
                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 3).Value = Format(Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 4).Value = Format(Hop - dhmin - Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 5).Value = Format(xmin, "0.00")


                                ' Columns are added at every multiple of 10 from −100 to 100 that
                                ' lies strictly between t and tmax. With t = −5 and tmax = 40 the
                                ' columns read −5, 0, 10, 20, 30, then 40 from the block below. If
                                ' t is at or above tmax, only the t and tmax columns appear.
                                For tscs As Integer = -100 To 100 Step 10
                                    If tscs > t And tscs < tmax Then

                                        tNagr = tscs


                                        DataGridView15.Columns.Add(CStr(tNagr), CStr(tNagr))
                                        With DataGridView15.Columns(DataGridView15.Columns.Count - 1)
                                            .Width = 60
                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                        End With

                                        dSig = Gtmin
                                        Sig = Gtmin
                                        Try

                                            arga = -(nyas - gyas * gyas * PoperYasn * PoperYasn * Emod / (24 * nyas * nyas) - alfa * Emod * (tNagr - Vyas))
                                            argb = -Gct * Gct * PoperYasn * PoperYasn * Emod / 24


                                            Do While Math.Abs(dSig) > EPS
                                                dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                                                Sig = Sig - dSig
                                            Loop

                                            bufvet4 = Sig

                                        Catch ex As Exception

                                        End Try

                                        DataGridView15.Item(DataGridView15.Columns.Count - 1, 0).Value = CStr(tNagr)
                                        DataGridView15.Item(DataGridView15.Columns.Count - 1, 1).Value = Format(bufvet4 * B2 / 1000, "0.00")
                                        DataGridView15.Item(DataGridView15.Columns.Count - 1, 2).Value = Format(bufvet4, "0.00")
                                        DataGridView15.Item(DataGridView15.Columns.Count - 1, 3).Value = Format(Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                        DataGridView15.Item(DataGridView15.Columns.Count - 1, 4).Value = Format(Hop - dhmin - Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                        DataGridView15.Item(DataGridView15.Columns.Count - 1, 5).Value = Format(xmin, "0.00")


                                    End If

                                Next


                                ' The last column is always tmax, even when tmax is not a multiple
                                ' of 10.
                                tNagr = tmax


                                DataGridView15.Columns.Add(CStr(tNagr), CStr(tNagr))
                                With DataGridView15.Columns(DataGridView15.Columns.Count - 1)
                                    .Width = 60
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With

                                dSig = Gtmin
                                Sig = Gtmin
                                Try

                                    arga = -(nyas - gyas * gyas * PoperYasn * PoperYasn * Emod / (24 * nyas * nyas) - alfa * Emod * (tNagr - Vyas))
                                    argb = -Gct * Gct * PoperYasn * PoperYasn * Emod / 24


                                    Do While Math.Abs(dSig) > EPS
                                        dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                                        Sig = Sig - dSig
                                    Loop

                                    bufvet4 = Sig
                                Catch ex As Exception

                                End Try

                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 0).Value = CStr(tNagr)
                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 1).Value = Format(bufvet4 * B2 / 1000, "0.00")
                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 2).Value = Format(bufvet4, "0.00")
                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 3).Value = Format(Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 4).Value = Format(Hop - dhmin - Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                DataGridView15.Item(DataGridView15.Columns.Count - 1, 5).Value = Format(xmin, "0.00")


                            Catch ex As Exception

                            End Try


                            ' In the level case the drawing gets mid-span as the point of lowest
                            ' clearance, together with the name of the sag case.
                            RISOVANIE(Lpr / 2, rezh)


                        Else

                            ' This branch covers the side where TextBox20 + TextBox26 is higher,
                            ' or the sums are equal and TextBox26 exceeds TextBox27. The scan
                            ' measures the sag from this support.
                            If CDbl(TextBox20.Text) + CDbl(TextBox26.Text) > CDbl(TextBox28.Text) + CDbl(TextBox27.Text) Or _
                            (CDbl(TextBox20.Text) + CDbl(TextBox26.Text) = CDbl(TextBox28.Text) + CDbl(TextBox27.Text)) And Va > Vb Then

                                Dim gabMin As Double = 1000

                                xmin = 0

                                Try
                                    ' The span is walked in 0.1 m steps. gabMin starts at 1000, so
                                    ' the first point always replaces it, and afterwards the point
                                    ' with the smallest Hop − dh − fx is kept together with its
                                    ' sag and height drop.
                                    For i As Double = 0 To Lpr Step 0.1

                                        dh = 0
                                        If Va > Vb Then


                                            ' With Va > Vb, dh falls linearly from Va − Vb at i =
                                            ' 0 to 0 at i = Lpr. In the other case it grows from 0
                                            ' to Vb − Va. Hop is chosen alongside dh so that both
                                            ' refer to the same level.
                                            dh = (Va - Vb) * (Lpr - i) / Lpr
                                            Hop = CDbl(TextBox20.Text) + CDbl(TextBox26.Text) - CDbl(TextBox27.Text)

                                        Else

                                            dh = (Vb - Va) * i / Lpr
                                            Hop = CDbl(TextBox20.Text)

                                        End If

                                        ' The sag uses the reduced span, so with Lpriv larger than
                                        ' Lpr the parabola's lowest point lies beyond mid-span.
                                        Dim fx As Double = Vm / (2 * Qm) * i * (Lpriv - i)

                                        If gabMin > Hop - dh - fx Then
                                            gabMin = Hop - dh - fx
                                            xmin = i
                                            fmax = fx
                                            dhmin = dh

                                        End If

                                    Next

                                    DataGridView11.Rows.Add()
                                    DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Cтрела провеса при минимальном габарите, м"
                                    DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(fmax, "0.00")

                                    DataGridView11.Rows.Add()
                                    DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Минимальный габарит, м"
                                    DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(gabMin, "0.00")


                                    ' As in the level case, a low clearance only marks the cell
                                    ' and sets flagGab; the tables are still filled.
                                    If gabMin < CDbl(DataGridView14.Item(1, 0).Value) Then
                                        DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Style.BackColor = Color.Red
                                        flagGab = 1

                                    End If


                                    DataGridView11.Rows.Add()
                                    DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Расстояние от опоры №" & TextBox30.Text & " до точки минимального габарита, м"
                                    DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(xmin, "0.00")

                                Catch ex As Exception

                                End Try

                                Try


                                    DataGridView12.Rows.Clear()


                                    DataGridView12.RowCount = 6


                                    DataGridView12.Item(0, 0).Value = "Ветер и гололёд"
                                    DataGridView12.Item(1, 0).Value = CStr(tgol)
                                    DataGridView12.Item(2, 0).Value = Format(sigGV, "0.00")
                                    DataGridView12.Item(3, 0).Value = Format(F16 * B2, "0.00")

                                    Dim X As Double = 0
                                    Dim Y As Double = 0

                                    Dim Z As Double = 0
                                    ' The split into vertical and horizontal parts is the same as
                                    ' in the level case, but evaluated at the scanned xmin instead
                                    ' of mid-span.
                                    Z = F16 / (2 * sigGV) * xmin * (Lpriv - xmin)

                                    Y = Z * Math.Sqrt(1 / (1 + Gcg * Gcg / (Gv * Gv)))

                                    X = Y * Gcg / Gv

                                    DataGridView12.Item(4, 0).Value = "В=" & Format(X, "0.00") & "; " & "Г=" & Format(Y, "0.00")
                                    DataGridView12.Item(5, 0).Value = Format(Hop - dhmin - X, "0.00")

                                    DataGridView12.Item(0, 1).Value = "Максимальная температура"
                                    DataGridView12.Item(1, 1).Value = CStr(tmax)
                                    DataGridView12.Item(2, 1).Value = Format(sigTmax, "0.00")
                                    DataGridView12.Item(3, 1).Value = Format(Gct * B2, "0.00")
                                    DataGridView12.Item(4, 1).Value = Format(Gct / (2 * sigTmax) * xmin * (Lpriv - xmin), "0.00")
                                    DataGridView12.Item(5, 1).Value = Format(Hop - dhmin - Gct / (2 * sigTmax) * xmin * (Lpriv - xmin), "0.00")

                                    DataGridView12.Item(0, 2).Value = "Минимальная температура"
                                    DataGridView12.Item(1, 2).Value = CStr(tmin)
                                    DataGridView12.Item(2, 2).Value = Format(sigTmin, "0.00")
                                    DataGridView12.Item(3, 2).Value = Format(Gct * B2, "0.00")
                                    DataGridView12.Item(4, 2).Value = Format(Gct / (2 * sigTmin) * xmin * (Lpriv - xmin), "0.00")

                                    ''''Переменная для настоящей минимальной стрелы провеса (с учетом значимости цифры при округлении
                                    ''''0.001 и более)
                                    StrelaStr = Format(Gct / (2 * sigTmin) * xmin * (Lpriv - xmin), "0.000")

                                    'Переменная для настоящей минимальной стрелы провеса для ее вывода на рисунке
                                    Strela = Gct / (2 * sigTmin) * xmin * (Lpriv - xmin)

                                    DataGridView12.Item(5, 2).Value = Format(Hop - dhmin - Gct / (2 * sigTmin) * xmin * (Lpriv - xmin), "0.00")

                                    DataGridView12.Item(0, 3).Value = "Среднегодовая температура"
                                    DataGridView12.Item(1, 3).Value = CStr(tsr)
                                    DataGridView12.Item(2, 3).Value = Format(sigTsr, "0.00")
                                    DataGridView12.Item(3, 3).Value = Format(Gct * B2, "0.00")
                                    DataGridView12.Item(4, 3).Value = Format(Gct / (2 * sigTsr) * xmin * (Lpriv - xmin), "0.00")
                                    DataGridView12.Item(5, 3).Value = Format(Hop - dhmin - Gct / (2 * sigTsr) * xmin * (Lpriv - xmin), "0.00")

                                    DataGridView12.Item(0, 4).Value = "Гололед (без ветра)"
                                    DataGridView12.Item(1, 4).Value = CStr(tgol)
                                    DataGridView12.Item(2, 4).Value = Format(sigGol, "0.00")
                                    DataGridView12.Item(3, 4).Value = Format(Gcg * B2, "0.00")
                                    DataGridView12.Item(4, 4).Value = Format(Gcg / (2 * sigGol) * xmin * (Lpriv - xmin), "0.00")
                                    DataGridView12.Item(5, 4).Value = Format(Hop - dhmin - Gcg / (2 * sigGol) * xmin * (Lpriv - xmin), "0.00")

                                    DataGridView12.Item(0, 5).Value = "Ветер (без гололёда)"
                                    DataGridView12.Item(1, 5).Value = CStr(tvet)
                                    DataGridView12.Item(2, 5).Value = Format(sigVet, "0.00")
                                    DataGridView12.Item(3, 5).Value = Format(Gvet * B2, "0.00")

                                    X = 0
                                    Y = 0
                                    Z = 0

                                    Z = Gvet / (2 * sigVet) * xmin * (Lpriv - xmin)
                                    Y = Z * Math.Sqrt(1 / (1 + Gct * Gct / (Gvt * Gvt)))
                                    X = Y * Gct / Gvt

                                    DataGridView12.Item(4, 5).Value = "В=" & Format(X, "0.00") & "; " & "Г=" & Format(Y, "0.00")
                                    DataGridView12.Item(5, 5).Value = Format(Hop - dhmin - X, "0.00")

                                Catch ex As Exception

                                End Try


                                'Расчет с таблицей при TEMPERATURAH
                                Try

                                    Dim PoperYasn As Double = 0

                                    ' The stringing table repeats the level-case procedure; only
                                    ' the sag position differs, because xmin now comes from the
                                    ' scan.
                                    If Not TextBox46.Text = "" And Not TextBox46.Text = Nothing And Not TextBox46.Text = "0" Then
                                        PoperYasn = CDbl(TextBox46.Text.Replace(".", ","))
                                    Else
                                        PoperYasn = Lpr
                                    End If

                                    Dim Vyas As Double = 0
                                    Dim gyas As Double = 0
                                    Dim nyas As Double = 0

                                    Dim Rregim As String = ""


                                    If Math.Abs((Lpr - PoperYasn) * 100 / PoperYasn) > 5 Then
                                        ' tNagr is still the governing-load temperature when
                                        ' REZHIMMON is called, just as in the level case.
                                        REZHIMMON(Gtsr, Gct, Gtmin, Emod, alfa, tsr, tmin, tNagr, v, PoperYasn, Vyas, gyas, nyas, Rregim)
                                    Else
                                        Vyas = tRegim
                                        gyas = gRegim
                                        nyas = sRegim
                                        Rregim = REG
                                    End If

                                    arga = 0
                                    argb = 0
                                    dSig = 500
                                    Sig = 500


                                    Dim bufvet4 As Double = 0
                                    tNagr = t
                                    EPS = 0.01


                                    DataGridView15.Rows.Clear()
                                    DataGridView15.Columns.Clear()


                                    DataGridView15.RowCount = 6
                                    DataGridView15.ColumnCount = 1

                                    DataGridView15.Item(0, 0).Value = "Температура монтажа, гр.С"
                                    DataGridView15.Item(0, 1).Value = "Монтажные нагрузки, кН"
                                    DataGridView15.Item(0, 2).Value = "Напряжение в проводе, МПа"
                                    DataGridView15.Item(0, 3).Value = "Монтажная стрела провеса, м"
                                    DataGridView15.Item(0, 4).Value = "Габарит, м"
                                    DataGridView15.Item(0, 5).Value = "Расстояние от опоры №" & TextBox30.Text & " до габарита, м"


                                    DataGridView15.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
                                    DataGridView15.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                                    DataGridView15.Columns(0).HeaderText = "Параметр при t, гр.С"
                                    DataGridView15.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                                    DataGridView15.Columns.Add(CStr(tNagr), CStr(tNagr))
                                    With DataGridView15.Columns(DataGridView15.Columns.Count - 1)
                                        .Width = 60
                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    End With


                                    dSig = Gtmin
                                    Sig = Gtmin
                                    Try

                                        arga = -(nyas - gyas * gyas * PoperYasn * PoperYasn * Emod / (24 * nyas * nyas) - alfa * Emod * (tNagr - Vyas))
                                        argb = -Gct * Gct * PoperYasn * PoperYasn * Emod / 24


                                        Do While Math.Abs(dSig) > EPS
                                            dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                                            Sig = Sig - dSig
                                        Loop

                                        bufvet4 = Sig

                                    Catch ex As Exception

                                    End Try

                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 0).Value = CStr(tNagr)
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 1).Value = Format(bufvet4 * B2 / 1000, "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 2).Value = Format(bufvet4, "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 3).Value = Format(Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 4).Value = Format(Hop - dhmin - Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 5).Value = Format(xmin, "0.00")


                                    ' The columns follow the same rule as before: t, each multiple
                                    ' of 10 strictly between t and tmax, then tmax.
                                    For tscs As Integer = -100 To 100 Step 10
                                        If tscs > t And tscs < tmax Then

                                            tNagr = tscs

                                            DataGridView15.Columns.Add(CStr(tNagr), CStr(tNagr))
                                            With DataGridView15.Columns(DataGridView15.Columns.Count - 1)
                                                .Width = 60
                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                            End With

                                            dSig = Gtmin
                                            Sig = Gtmin
                                            Try

                                                arga = -(nyas - gyas * gyas * PoperYasn * PoperYasn * Emod / (24 * nyas * nyas) - alfa * Emod * (tNagr - Vyas))
                                                argb = -Gct * Gct * PoperYasn * PoperYasn * Emod / 24


                                                Do While Math.Abs(dSig) > EPS
                                                    dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                                                    Sig = Sig - dSig
                                                Loop

                                                bufvet4 = Sig

                                            Catch ex As Exception

                                            End Try

                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 0).Value = CStr(tNagr)
                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 1).Value = Format(bufvet4 * B2 / 1000, "0.00")
                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 2).Value = Format(bufvet4, "0.00")
                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 3).Value = Format(Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 4).Value = Format(Hop - dhmin - Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 5).Value = Format(xmin, "0.00")


                                        End If

                                    Next

                                    tNagr = tmax


                                    DataGridView15.Columns.Add(CStr(tNagr), CStr(tNagr))
                                    With DataGridView15.Columns(DataGridView15.Columns.Count - 1)
                                        .Width = 60
                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    End With

                                    dSig = Gtmin
                                    Sig = Gtmin
                                    Try

                                        arga = -(nyas - gyas * gyas * PoperYasn * PoperYasn * Emod / (24 * nyas * nyas) - alfa * Emod * (tNagr - Vyas))
                                        argb = -Gct * Gct * PoperYasn * PoperYasn * Emod / 24


                                        Do While Math.Abs(dSig) > EPS
                                            dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                                            Sig = Sig - dSig
                                        Loop

                                        bufvet4 = Sig

                                    Catch ex As Exception

                                    End Try

                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 0).Value = CStr(tNagr)
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 1).Value = Format(bufvet4 * B2 / 1000, "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 2).Value = Format(bufvet4, "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 3).Value = Format(Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 4).Value = Format(Hop - dhmin - Gct / (2 * bufvet4) * xmin * (Lpriv - xmin), "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 5).Value = Format(xmin, "0.00")


                                Catch ex As Exception

                                End Try


                                ' The drawing receives the scanned point of minimum clearance
                                ' instead of mid-span.
                                RISOVANIE(xmin, rezh)

                            Else


                                ' The remaining case, where the second support's sum is higher or
                                ' the sums are equal with TextBox26 not above TextBox27, repeats
                                ' the scan with the sag measured from the far end.
                                Dim gabMin As Double = 1000

                                xmin = 0
                                Hop = 0
                                Try
                                    For i As Double = 0 To Lpr Step 0.1

                                        dh = 0
                                        If Va > Vb Then

                                            ' Here Hop uses TextBox28 when Va > Vb, and TextBox27
                                            ' + TextBox28 − TextBox26 otherwise. These are the
                                            ' reverse of the pairings in the branch above.
                                            dh = (Va - Vb) * (Lpr - i) / Lpr
                                            Hop = CDbl(TextBox28.Text)

                                        Else

                                            dh = (Vb - Va) * i / Lpr
                                            Hop = CDbl(TextBox27.Text) + CDbl(TextBox28.Text) - CDbl(TextBox26.Text)
                                        End If

                                        ' The sag uses Lpr − i as the distance, so the parabola is
                                        ' anchored at the second support, while xmin is still
                                        ' reported as i from the support named in TextBox30.
                                        Dim fx As Double = Vm / (2 * Qm) * (Lpr - i) * (Lpriv - (Lpr - i))

                                        If gabMin > Hop - dh - fx Then
                                            gabMin = Hop - dh - fx
                                            xmin = i
                                            fmax = fx
                                            dhmin = dh

                                        End If

                                    Next

                                    DataGridView11.Rows.Add()
                                    DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Cтрела провеса при минимальном габарите, м"
                                    DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(fmax, "0.00")

                                    DataGridView11.Rows.Add()
                                    DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Минимальный габарит, м"
                                    DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(gabMin, "0.00")


                                    If gabMin < CDbl(DataGridView14.Item(1, 0).Value) Then
                                        DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Style.BackColor = Color.Red
                                        flagGab = 1

                                    End If

                                    DataGridView11.Rows.Add()
                                    DataGridView11.Item(0, DataGridView11.Rows.Count - 1).Value = "Расстояние от опоры №" & TextBox30.Text & " до точки минимального габарита, м"
                                    DataGridView11.Item(1, DataGridView11.Rows.Count - 1).Value = Format(xmin, "0.00")

                                Catch ex As Exception

                                End Try


                                Try

                                    DataGridView12.Rows.Clear()

                                    DataGridView12.RowCount = 6


                                    DataGridView12.Item(0, 0).Value = "Ветер и гололёд"
                                    DataGridView12.Item(1, 0).Value = CStr(tgol)
                                    DataGridView12.Item(2, 0).Value = Format(sigGV, "0.00")
                                    DataGridView12.Item(3, 0).Value = Format(F16 * B2, "0.00")

                                    Dim X As Double = 0
                                    Dim Y As Double = 0

                                    Dim Z As Double = 0
                                    ' Every sag in this branch substitutes Lpr − xmin for xmin,
                                    ' matching the scan, so the table rows describe the same point
                                    ' as the clearance minimum.
                                    Z = F16 / (2 * sigGV) * (Lpr - xmin) * (Lpriv - (Lpr - xmin))

                                    Y = Z * Math.Sqrt(1 / (1 + Gcg * Gcg / (Gv * Gv)))

                                    X = Y * Gcg / Gv

                                    DataGridView12.Item(4, 0).Value = "В=" & Format(X, "0.00") & "; " & "Г=" & Format(Y, "0.00")
                                    DataGridView12.Item(5, 0).Value = Format(Hop - dhmin - X, "0.00")

                                    DataGridView12.Item(0, 1).Value = "Максимальная температура"
                                    DataGridView12.Item(1, 1).Value = CStr(tmax)
                                    DataGridView12.Item(2, 1).Value = Format(sigTmax, "0.00")
                                    DataGridView12.Item(3, 1).Value = Format(Gct * B2, "0.00")
                                    DataGridView12.Item(4, 1).Value = Format(Gct / (2 * sigTmax) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")
                                    DataGridView12.Item(5, 1).Value = Format(Hop - dhmin - Gct / (2 * sigTmax) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")

                                    DataGridView12.Item(0, 2).Value = "Минимальная температура"
                                    DataGridView12.Item(1, 2).Value = CStr(tmin)
                                    DataGridView12.Item(2, 2).Value = Format(sigTmin, "0.00")
                                    DataGridView12.Item(3, 2).Value = Format(Gct * B2, "0.00")
                                    DataGridView12.Item(4, 2).Value = Format(Gct / (2 * sigTmin) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")

                                    ''''Переменная для настоящей минимальной стрелы провеса (с учетом значимости цифры при округлении
                                    ''''0.001 и более)
                                    StrelaStr = Format(Gct / (2 * sigTmin) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.000")

                                    'Переменная для настоящей минимальной стрелы провеса для ее вывода на рисунке
                                    Strela = Gct / (2 * sigTmin) * (Lpr - xmin) * (Lpriv - (Lpr - xmin))

                                    DataGridView12.Item(5, 2).Value = Format(Hop - dhmin - Gct / (2 * sigTmin) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")

                                    DataGridView12.Item(0, 3).Value = "Среднегодовая температура"
                                    DataGridView12.Item(1, 3).Value = CStr(tsr)
                                    DataGridView12.Item(2, 3).Value = Format(sigTsr, "0.00")
                                    DataGridView12.Item(3, 3).Value = Format(Gct * B2, "0.00")
                                    DataGridView12.Item(4, 3).Value = Format(Gct / (2 * sigTsr) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")
                                    DataGridView12.Item(5, 3).Value = Format(Hop - dhmin - Gct / (2 * sigTsr) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")

                                    DataGridView12.Item(0, 4).Value = "Гололед (без ветра)"
                                    DataGridView12.Item(1, 4).Value = CStr(tgol)
                                    DataGridView12.Item(2, 4).Value = Format(sigGol, "0.00")
                                    DataGridView12.Item(3, 4).Value = Format(Gcg * B2, "0.00")
                                    DataGridView12.Item(4, 4).Value = Format(Gcg / (2 * sigGol) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")
                                    DataGridView12.Item(5, 4).Value = Format(Hop - dhmin - Gcg / (2 * sigGol) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")

                                    DataGridView12.Item(0, 5).Value = "Ветер (без гололёда)"
                                    DataGridView12.Item(1, 5).Value = CStr(tvet)
                                    DataGridView12.Item(2, 5).Value = Format(sigVet, "0.00")
                                    DataGridView12.Item(3, 5).Value = Format(Gvet * B2, "0.00")

                                    X = 0
                                    Y = 0
                                    Z = 0

                                    Z = Gvet / (2 * sigVet) * (Lpr - xmin) * (Lpriv - (Lpr - xmin))
                                    Y = Z * Math.Sqrt(1 / (1 + Gct * Gct / (Gvt * Gvt)))
                                    X = Y * Gct / Gvt

                                    DataGridView12.Item(4, 5).Value = "В=" & Format(X, "0.00") & "; " & "Г=" & Format(Y, "0.00")
                                    DataGridView12.Item(5, 5).Value = Format(Hop - dhmin - X, "0.00")

                                Catch ex As Exception

                                End Try

                                'Расчет с таблицей при TEMPERATURAH
                                Try

                                    Dim PoperYasn As Double = 0

                                    ' The stringing table for this branch uses the same span and
                                    ' regime rules as the other two.
                                    If Not TextBox46.Text = "" And Not TextBox46.Text = Nothing And Not TextBox46.Text = "0" Then
                                        PoperYasn = CDbl(TextBox46.Text.Replace(".", ","))
                                    Else
                                        PoperYasn = Lpr
                                    End If

                                    Dim Vyas As Double = 0
                                    Dim gyas As Double = 0
                                    Dim nyas As Double = 0

                                    Dim Rregim As String = ""

                                    ' The 5 percent test and the REZHIMMON call match the other
                                    ' branches, so all three build the table from the same regime.
                                    If Math.Abs((Lpr - PoperYasn) * 100 / PoperYasn) > 5 Then
                                        REZHIMMON(Gtsr, Gct, Gtmin, Emod, alfa, tsr, tmin, tNagr, v, PoperYasn, Vyas, gyas, nyas, Rregim)
                                    Else
                                        Vyas = tRegim
                                        gyas = gRegim
                                        nyas = sRegim
                                        Rregim = REG
                                    End If

                                    arga = 0
                                    argb = 0
                                    dSig = 100
                                    Sig = 100


                                    Dim bufvet4 As Double = 0
                                    ' This branch starts the stringing table at t as well,
                                    ' and the loop below uses t as its lower bound too.
                                    tNagr = t
                                    EPS = 0.01


                                    DataGridView15.Rows.Clear()
                                    DataGridView15.Columns.Clear()


                                    DataGridView15.RowCount = 6
                                    DataGridView15.ColumnCount = 1

                                    DataGridView15.Item(0, 0).Value = "Температура монтажа, гр.С"
                                    DataGridView15.Item(0, 1).Value = "Монтажные нагрузки, кН"
                                    DataGridView15.Item(0, 2).Value = "Напряжение в проводе, МПа"
                                    DataGridView15.Item(0, 3).Value = "Монтажная стрела провеса, м"
                                    DataGridView15.Item(0, 4).Value = "Габарит, м"
                                    DataGridView15.Item(0, 5).Value = "Расстояние от опоры №" & TextBox30.Text & " до габарита, м"


                                    DataGridView15.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
                                    DataGridView15.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                                    DataGridView15.Columns(0).HeaderText = "Параметр при t, гр.С"
                                    DataGridView15.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                                    DataGridView15.Columns.Add(CStr(tNagr), CStr(tNagr))
                                    With DataGridView15.Columns(DataGridView15.Columns.Count - 1)
                                        .Width = 60
                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    End With


                                    dSig = Gtmin
                                    Sig = Gtmin
                                    Try

                                        arga = -(nyas - gyas * gyas * PoperYasn * PoperYasn * Emod / (24 * nyas * nyas) - alfa * Emod * (tNagr - Vyas))
                                        argb = -Gct * Gct * PoperYasn * PoperYasn * Emod / 24


                                        Do While Math.Abs(dSig) > EPS
                                            dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                                            Sig = Sig - dSig
                                        Loop

                                        bufvet4 = Sig

                                    Catch ex As Exception

                                    End Try

                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 0).Value = CStr(tNagr)
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 1).Value = Format(bufvet4 * B2 / 1000, "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 2).Value = Format(bufvet4, "0.00")
                                    ' Sag and clearance here also use Lpr − xmin, while column 5
                                    ' shows xmin unchanged.
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 3).Value = Format(Gct / (2 * bufvet4) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 4).Value = Format(Hop - dhmin - Gct / (2 * bufvet4) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 5).Value = Format(xmin, "0.00")


                                    For tscs As Integer = -100 To 100 Step 10
                                        If tscs > t And tscs < tmax Then

                                            tNagr = tscs


                                            DataGridView15.Columns.Add(CStr(tNagr), CStr(tNagr))
                                            With DataGridView15.Columns(DataGridView15.Columns.Count - 1)
                                                .Width = 60
                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                            End With

                                            dSig = Gtmin
                                            Sig = Gtmin
                                            Try

                                                arga = -(nyas - gyas * gyas * PoperYasn * PoperYasn * Emod / (24 * nyas * nyas) - alfa * Emod * (tNagr - Vyas))
                                                argb = -Gct * Gct * PoperYasn * PoperYasn * Emod / 24


                                                Do While Math.Abs(dSig) > EPS
                                                    dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                                                    Sig = Sig - dSig
                                                Loop

                                                bufvet4 = Sig

                                            Catch ex As Exception

                                            End Try

                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 0).Value = CStr(tNagr)
                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 1).Value = Format(bufvet4 * B2 / 1000, "0.00")
                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 2).Value = Format(bufvet4, "0.00")
                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 3).Value = Format(Gct / (2 * bufvet4) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")
                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 4).Value = Format(Hop - dhmin - Gct / (2 * bufvet4) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")
                                            DataGridView15.Item(DataGridView15.Columns.Count - 1, 5).Value = Format(xmin, "0.00")


                                        End If

                                    Next


                                    tNagr = tmax


                                    DataGridView15.Columns.Add(CStr(tNagr), CStr(tNagr))
                                    With DataGridView15.Columns(DataGridView15.Columns.Count - 1)
                                        .Width = 60
                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    End With

                                    dSig = Gtmin
                                    Sig = Gtmin


                                    Try

                                        arga = -(nyas - gyas * gyas * PoperYasn * PoperYasn * Emod / (24 * nyas * nyas) - alfa * Emod * (tNagr - Vyas))
                                        argb = -Gct * Gct * PoperYasn * PoperYasn * Emod / 24


                                        Do While Math.Abs(dSig) > EPS
                                            dSig = (Sig * Sig * Sig + arga * Sig * Sig + argb) / (3 * Sig * Sig + 2 * arga * Sig)
                                            Sig = Sig - dSig
                                        Loop

                                        bufvet4 = Sig

                                    Catch ex As Exception

                                    End Try

                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 0).Value = CStr(tNagr)
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 1).Value = Format(bufvet4 * B2 / 1000, "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 2).Value = Format(bufvet4, "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 3).Value = Format(Gct / (2 * bufvet4) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 4).Value = Format(Hop - dhmin - Gct / (2 * bufvet4) * (Lpr - xmin) * (Lpriv - (Lpr - xmin)), "0.00")
                                    DataGridView15.Item(DataGridView15.Columns.Count - 1, 5).Value = Format(xmin, "0.00")


                                Catch ex As Exception

                                End Try


                                RISOVANIE(xmin, rezh)

                            End If

                        End If

                    End If

                Catch ex As Exception
                    ' An exception anywhere in the sag, clearance or table steps ends here with a
                    ' message. The run then leaves through label 1, and REZKOF stays 0.
                    MsgBox("Ошибка в расчете габарита!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    GoTo 1

                End Try

            Catch ex As Exception
                ' This outer handler catches exceptions from the regime choice and stress solves
                ' that were not handled inside, and stops the run the same way.
                MsgBox("Ошибка в расчете габарита!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo 1
            End Try

            Try
                ' Selections are cleared so that no output cell appears highlighted after the run.
                DataGridView11.ClearSelection()
                DataGridView12.ClearSelection()
                DataGridView15.ClearSelection()

                DataGridView11.CurrentCell = Nothing
                DataGridView12.CurrentCell = Nothing
                DataGridView15.CurrentCell = Nothing
            Catch ex As Exception

            End Try
            ' The result tabs are brought forward whether or not the clearance was met.
            TabControl4.SelectedIndex = 1
            TabControl5.SelectedIndex = 0

            ' Only a run whose clearance never fell below the requirement stores results, shows
            ' the follow-up buttons and calls the selection routines.
            If flagGab = 0 Then

                Try
                    ' Columns 1, 2 and 4 of the six DataGridView12 rows are joined in row order
                    ' with "^". A missing row, as when the reduced-span warning skipped the
                    ' tables, makes the concatenation throw, and the empty Catch leaves the slots
                    ' as they were.
                    MASREZ(53) = DataGridView12.Item(1, 0).Value + "^" +
                                     DataGridView12.Item(1, 1).Value + "^" +
                                     DataGridView12.Item(1, 2).Value + "^" +
                                     DataGridView12.Item(1, 3).Value + "^" +
                                     DataGridView12.Item(1, 4).Value + "^" +
                                     DataGridView12.Item(1, 5).Value
                    MASREZ(54) = DataGridView12.Item(2, 0).Value + "^" +
                                    DataGridView12.Item(2, 1).Value + "^" +
                                    DataGridView12.Item(2, 2).Value + "^" +
                                    DataGridView12.Item(2, 3).Value + "^" +
                                    DataGridView12.Item(2, 4).Value + "^" +
                                    DataGridView12.Item(2, 5).Value
                    ' The loads in column 3 are divided by B2 again, so slot 55 holds specific
                    ' loads, unlike the N/m figures shown in the grid.
                    MASREZ(55) = Format(CDbl(DataGridView12.Item(3, 0).Value) / B2, "0.00") + "^" + Format(CDbl(DataGridView12.Item(3, 1).Value) / B2, "0.00") + "^" + Format(CDbl(DataGridView12.Item(3, 2).Value) / B2, "0.00") + "^" + Format(CDbl(DataGridView12.Item(3, 3).Value) / B2, "0.00") + "^" + Format(CDbl(DataGridView12.Item(3, 4).Value) / B2, "0.00") + "^" + Format(CDbl(DataGridView12.Item(3, 5).Value) / B2, "0.00")
                    MASREZ(56) = DataGridView12.Item(4, 0).Value + "^" +
                                        DataGridView12.Item(4, 1).Value + "^" +
                                        DataGridView12.Item(4, 2).Value + "^" +
                                        DataGridView12.Item(4, 3).Value + "^" +
                                        DataGridView12.Item(4, 4).Value + "^" +
                                        DataGridView12.Item(4, 5).Value

                Catch ex As Exception

                End Try

                Try
                    ' Each stringing column after the caption column becomes
                    ' "temperature;stress;load;sag;clearance". Stress comes before load here, the
                    ' reverse of the grid rows, and the entries are joined by "^". Slot 62 starts
                    ' empty because of the clearing at the start of the run.
                    For i = 1 To DataGridView15.ColumnCount - 1

                        Dim stroka = DataGridView15.Item(i, 0).Value + ";" + DataGridView15.Item(i, 2).Value + ";" + DataGridView15.Item(i, 1).Value + _
                            ";" + DataGridView15.Item(i, 3).Value + ";" + DataGridView15.Item(i, 4).Value
                        MASREZ(62) = MASREZ(62) + stroka + "^"

                    Next

                    ' The trailing separator is trimmed so that splitting on "^" yields exactly
                    ' one entry per column.
                    If MASREZ(62).EndsWith("^") Then
                        MASREZ(62) = MASREZ(62).Substring(0, MASREZ(62).Length - 1)
                    End If
                Catch ex As Exception

                End Try


                ' REZKOF is set only here. It keeps ToolStripButton29 visible through the end
                ' block.
                REZKOF = 1


                ' The follow-up buttons appear only after a run that reached this point.
                ToolStripButton29.Visible = True
                ToolStripSeparator18.Visible = True
                ToolStripButton8.Visible = True


                Try
                    Label63.Text = "Выполни проверку!"
                    Label63.ForeColor = Color.Black
                Catch ex As Exception

                End Try

                Try
                    PictureBox8.Visible = False
                    PictureBox10.Visible = False
                    PictureBox13.Visible = False
                    PictureBox12.Visible = False
                    PictureBox15.Visible = False
                    PictureBox14.Visible = False
                    PictureBox11.Visible = False
                    PictureBox9.Visible = False

                Catch ex As Exception

                End Try

                Try
                    ' The voltage in TextBox37 is raised by 15 percent for Label73; 10 shows as
                    ' 11.5.
                    Label73.Text = "= " & (CDbl(TextBox37.Text) * 1.15) & " кВ"
                    ' k = 1 + 0.5·(TextBox39/TextBox40 − 1); 30 and 20 give 1.25.
                    Label85.Text = "k = " & Format(1 + 0.5 * ((CDbl(TextBox39.Text) / CDbl(TextBox40.Text)) - 1), "0.00")
                    ' k is read back from Label85's text, already rounded to two decimals. With
                    ' TextBox38 = 2, TextBox37 = 10 and TextBox39 = 30, n = 2·1.15·10/(30/1.25) =
                    ' 23/24 ≈ 0.958.
                    Label88.Text = "n = " & Format((CDbl(TextBox38.Text) * 1.15 * CDbl(TextBox37.Text)) / (CDbl(TextBox39.Text) / CDbl(Label85.Text.Replace("k = ", ""))), "0.000")
                    ' TextBox41 gets the whole part of n plus one, read from the three-decimal
                    ' label text, so 0.958 gives 1 and an exact 2.000 gives 3.
                    TextBox41.Text = Math.Truncate(CDbl(Label88.Text.Replace("n = ", ""))) + 1

                Catch ex As Exception

                End Try

                Try
                    ' Row rr of DataGridView17 gets this span's results. A zero fmax blanks
                    ' columns 1 to 11 instead, and OPRGabar is not called.
                    If fmax = 0 Then
                        DataGridView17.Item(1, rr).Value = ""
                        DataGridView17.Item(2, rr).Value = ""
                        DataGridView17.Item(3, rr).Value = ""

                        DataGridView17.Item(4, rr).Value = ""
                        DataGridView17.Item(5, rr).Value = ""
                        DataGridView17.Item(6, rr).Value = ""
                        DataGridView17.Item(7, rr).Value = ""

                        DataGridView17.Item(8, rr).Value = ""
                        DataGridView17.Item(9, rr).Value = ""
                        DataGridView17.Item(10, rr).Value = ""
                        DataGridView17.Item(11, rr).Value = ""
                    Else
                        ' Columns 1 and 2 get the heights as they stand now, including any SIP
                        ' offset, because the restore from H17 and H18 happens only at label 1.
                        DataGridView17.Item(1, rr).Value = TextBox20.Text
                        DataGridView17.Item(2, rr).Value = TextBox28.Text
                        DataGridView17.Item(3, rr).Value = rezh

                        ' Column 4 shows fmax rounded to three decimals with a comma, and column
                        ' 10 keeps it at full precision through CStr.
                        DataGridView17.Item(4, rr).Value = Format(fmax, "0.000").Replace(".", ",")
                        DataGridView17.Item(5, rr).Value = CStr(Vm)
                        DataGridView17.Item(6, rr).Value = CStr(Qm)
                        DataGridView17.Item(7, rr).Value = StrelaStr

                        ' Columns 8 to 11 keep the bare-wire specific load, the
                        ' minimum-temperature stress and the two sags unrounded, beside the
                        ' formatted copies in the earlier columns.
                        DataGridView17.Item(8, rr).Value = CStr(Gct)
                        DataGridView17.Item(9, rr).Value = CStr(sigTmin)
                        DataGridView17.Item(10, rr).Value = CStr(fmax)
                        DataGridView17.Item(11, rr).Value = CStr(Strela)

                        Try
                            ' OPRGabar runs after row rr has been filled, so it can read this
                            ' span's values from the grid. Its exceptions are swallowed.
                            OPRGabar()
                        Catch ex As Exception

                        End Try

                        Try
                            ' OPRGabarK runs only when TextBox56 is neither "0" nor empty,
                            ' ComboBox32 has text, and TextBox56 is shorter than the span. In
                            ' every other case TextBox49 is set to "0".
                            If Not TextBox56.Text = "0" And Not TextBox56.Text = "" And Not ComboBox32.Text = "" And Not ComboBox32.Text = Nothing Then
                                If CDbl(TextBox56.Text) < CDbl(TextBox32.Text) Then

                                    OPRGabarK()

                                Else
                                    TextBox49.Text = "0"

                                End If
                            Else
                                TextBox49.Text = "0"

                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    DataGridView17.CurrentCell = Nothing
                    DataGridView17.ClearSelection()
                Catch ex As Exception

                End Try

                ' PODBOR and then ARMATURA run after DataGridView17 and MASREZ have been filled,
                ' and before the success message.
                PODBOR()


                ARMATURA()


                MsgBox("РАСЧЕТ выполнен!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")

            Else
                ' When the clearance fails, nothing is stored into the result slots and
                ' ToolStripButton29 is hidden at once. REZKOF also stays 0.
                MsgBox("ГАБАРИТ не выдерживается!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")

                ToolStripButton29.Visible = False
            End If

        Catch ex As Exception

        End Try


1:
        ' Every exit, normal or through GoTo 1, arrives here. The heights are written back while
        ' PODVEC is 1, and PODVEC returns to 0 afterwards.
        PODVEC = 1

        ' Restoring H17 and H18 removes the SIP offset added earlier. Without this step, every
        ' click would add the offset again.
        Try
            TextBox20.Text = H17
            TextBox28.Text = H18
        Catch ex3 As Exception

        End Try

        PODVEC = 0

        ' A run that stopped early leaves REZKOF at 0, so the button stays hidden until a complete
        ' calculation succeeds.
        If REZKOF = 0 Then
            ToolStripButton29.Visible = False
        End If

    End Sub


End Class

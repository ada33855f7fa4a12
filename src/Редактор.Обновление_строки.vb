' Refreshes one row of the route editor's grid from the block reference that the row names in the
' drawing open in AutoCAD, NanoCAD or BricsCAD. OBNOVLENIE first checks that the grid is loaded,
' that the application chosen by progIDstr can be reached and is idle, and that Activdoc can still
' be activated. It then asks the user to confirm and syncs the scale and coefficient with the
' drawing's custom properties. Next it resolves the row's handle to the block and parses the
' block's attributes and dynamic properties into columns 0 to 39, then hands the row to PROVERCA.
' A row whose handle no longer resolves is deleted, and a toast reports the outcome.
Imports System.Text.RegularExpressions
Imports System.Data.SQLite
Imports System.Runtime.InteropServices

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes i as the grid row index. The row is processed only when its column 1 is checked and
    ''' the row is visible; in every other case the method only shows a toast. koff is 1 from entry
    ''' until the Konec label, and both the GoTo exits and the normal end pass through that label.
    ''' </summary>
    Sub OBNOVLENIE(ByRef i As Integer)
        ' Set back to 0 at Konec, so koff reads 1 only while this update is running.
        koff = 1
        ' e counts failures to resolve the row's handle, which is 0 or 1 here. l is the row being
        ' written, and x and a mark the start and end of each formatting code cut from the label
        ' text.
        Dim g, h, e, x, a, f, c, l As Integer
        Dim k, mStr As String
        a = 0
        e = 0
        k = ""

        l = 0
        mStr = ""
        ' insp receives the block's insertion point, and insp2 the far end point computed from the
        ' dynamic length and angle.
        Dim insp(2), insp2(2) As Double
        Try
            ' An empty grid means no file has been loaded, so the method leaves before touching
            ' the CAD application. Errors from this check are ignored.
            If Me.DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End If
        Catch ex As Exception
        End Try


        ' If CreateObject fails for the chosen ProgID, the CAD application is reported as not
        ' running and nothing else happens.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End Try

            Try
                ' IsQuiescent is False while the application is busy, for example with a command
                ' in progress. An exception from the state query is swallowed, so the update then
                ' goes ahead.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
            Catch ex As Exception
            End Try
        End If

        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End Try
            Try
                ' NanoCAD's application object is queried through GetState, while the AutoCAD and
                ' BricsCAD branches use GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
            Catch ex As Exception
            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject(progIDstr)
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
            Catch ex As Exception
            End Try
        End If



        Try
            ' Activdoc is the drawing this editor was opened for. If it cannot be activated it is
            ' treated as closed, and the message shows the file name by stripping the fixed prefix
            ' from the form title.
            Activdoc.Activate
        Catch ex As Exception
            MsgBox("Файл: " & Me.Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Konec
        End Try

        Dim result As MsgBoxResult

        Dim message, caption As String
        Dim style As MsgBoxStyle

        message = "Вы уверены, что хотите" & vbCr & "обновить опору??"
        style = MsgBoxStyle.YesNoCancel
        caption = "Сообщение"
        ' TopMostMsg is added to the style flags so the confirmation appears above other windows.
        result = MsgBox(message, style + MsgBoxStyle.Question + TopMostMsg, caption)


        ' Only Yes continues. Every other answer skips the whole update and ends at Konec.
        If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then
        Else

            ' Form1.MASHMOZHNO stays 1 only while Form1's scale and coefficient controls are being
            ' set from the drawing. It is set back to 0 right after both are synced.
            Form1.MASHMOZHNO = 1

            Try
                Dim cust_Scale As String = ""
                ' Reads the scale stored in the drawing and puts it in Form1.ComboBox14. The
                ' selected index then maps to MASHTAB: indexes 0 to 5 give 10, 5, 2, 1, 0.5 and
                ' 0.2, so index 2 gives 2. Any other index leaves MASHTAB as it was.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", cust_Scale)
                Form1.ComboBox14.Text = cust_Scale
                If Form1.ComboBox14.SelectedIndex = 0 Then
                    Form1.MASHTAB = 10
                End If
                If Form1.ComboBox14.SelectedIndex = 1 Then
                    Form1.MASHTAB = 5
                End If
                If Form1.ComboBox14.SelectedIndex = 2 Then
                    Form1.MASHTAB = 2
                End If
                If Form1.ComboBox14.SelectedIndex = 3 Then
                    Form1.MASHTAB = 1
                End If
                If Form1.ComboBox14.SelectedIndex = 4 Then
                    Form1.MASHTAB = 0.5
                End If
                If Form1.ComboBox14.SelectedIndex = 5 Then
                    Form1.MASHTAB = 0.2
                End If
            Catch ex As Exception
                ' When reading the key throws, the form's current scale text is written into the
                ' drawing as a new custom property. After this the drawing and the form agree.
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
            End Try

            Try
                Dim cust_Scale As String = ""
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", cust_Scale)
                ' The drawing stores the coefficient with a dot as the decimal separator and the
                ' text box shows it with a comma. The fallback below converts back to a dot before
                ' writing.
                Form1.TextBox16.Text = cust_Scale.Replace(".", ",")
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
            End Try

            Form1.MASHMOZHNO = 0

            Try


                Dim ew As Object
                Dim attEW As Object
                Dim dynPropsEW As Object
                Dim ArrayAttEW(1000)
                Dim cont As Integer = -1
                Dim ArrayObjectToDim4 As Object = Nothing


                ' An unchecked or hidden row skips straight to Promejutok with e still 0.
                If ((Me.DataGridView1.Item(1, i).Value = True) And (Me.DataGridView1.Rows(i).Visible)) Then
                    Me.ToolStripProgressBar1.PerformStep()

                    Try
                        ' Selects column 3 of the row and resets its colour before the values are
                        ' rewritten.
                        Me.DataGridView1.CurrentCell = Me.DataGridView1.Item(3, i)
                        Me.DataGridView1.Item(3, i).Style.BackColor = Color.White
                    Catch ex As Exception
                    End Try



                    l = i


                    Try


                        ' The busy check is repeated just before the drawing is accessed. Leaving
                        ' through Konec here skips both the row removal and the toast.
                        If progIDstr = "AutoCAD.Application" Then
                            Try
                                If AcadApp.GetAcadState.IsQuiescent = False Then
                                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Konec
                                End If
                            Catch ex As Exception
                            End Try
                        End If


                        If progIDstr = "NanoCAD.Application" Then
                            Try
                                If AcadApp.GetState.IsQuiescent = False Then
                                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Konec
                                End If
                            Catch ex As Exception
                            End Try
                        End If


                        If progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                If AcadApp.GetAcadState.IsQuiescent = False Then
                                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Konec
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                        ' Column 0 holds the block's handle. If HandleToObject throws, for example
                        ' because the entity was erased, the row is marked for removal instead of
                        ' being filled.
                        ArrayObjectToDim4 = Activdoc.HandleToObject(Me.DataGridView1.Item(0, i).Value)


                        ew = ArrayObjectToDim4
                    Catch ex As Exception
                        ' The black handle cell is the marker that makes the row be removed after
                        ' Promejutok. The raised e selects the "removed" toast.
                        Me.DataGridView1.Item(0, i).Style.BackColor = Color.Black
                        e = e + 1
                        GoTo Promejutok
                    End Try


                    ' Attributes are read by position: indexes 1 to 4, 6 to 9, 11, 13, 16 and 17.
                    ' Dynamic properties are read at indexes 0, 1, 13, 15, 23, 52 and 54. A block
                    ' with fewer entries throws, and that is caught further down.
                    attEW = ew.GetAttributes
                    dynPropsEW = ew.GetDynamicBlockProperties

                    'заполняем таблицу аттрибутами блока атрибутами
                    k = attEW(1).TextString


                    Try

                        ' Removes each "\W" formatting code, from "\W" through the next ";" after
                        ' it, or the next "}" if there is no ";" after it. Any exception ends the
                        ' loop silently and leaves k as it stands.
                        Do Until k.Contains("\W") = False


                            x = k.IndexOf("\W")

                            If k.IndexOf(";", x) >= 0 Then
                                a = k.IndexOf(";", x)
                            Else
                                a = k.IndexOf("}", x)
                            End If

                            ' With k = "{\W0.8;ПС 12}", x is 1 and a is 6, so six characters are
                            ' removed and k becomes "{ПС 12}".
                            k = k.Remove(x, a - x + 1)

                        Loop
                    Catch ex As Exception

                    End Try

                    ' Keeps only the text before the first "\P" paragraph break (all of it when there
                    ' is none), then strips "{\L" and every "}".
                    If k.Contains("\P") Then k = k.Remove(k.IndexOf("\P"), k.Length - k.IndexOf("\P"))
                    ' Continuing the example, "{ПС 12}" becomes "ПС 12".
                    k = k.Replace("{\L", "").Replace("}", "")
                    ' The "%%U" underline code is removed only for NanoCAD and BricsCAD text.
                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                        k = k.Replace("%%U", "")
                    End If

                    Dim ss As String = k

                    ' Collects every run of digits in the cleaned label, with an optional dot and
                    ' a fractional part. "ПС 12" gives {"12"}, and "Оп. 12/1" gives {"12", "1"}.
                    Dim matches As String() = System.Text.RegularExpressions.Regex.Matches(ss, "[0-9]+(\.[0-9]+)?").Cast(Of Object)().Select(Function(M) CType(M, System.Text.RegularExpressions.Match)).Select(Function(M) M.Groups(0).Value).ToArray()


                    Dim a1 As String() = matches


                    Try

                        DataGridView1.Item(0, l).Value = ew.Handle
                        DataGridView1.Item(1, l).Value = True
                        ' With one number, column 2 gets the label with every copy of that number
                        ' removed, so "ПС 12" gives "ПС ". Otherwise column 2 gets the text before
                        ' the first number, so "Оп. 12/1" gives "Оп. ". A label with no digits
                        ' makes a1(0) throw, and the rest of the row is left unfilled.
                        If a1.Length = 1 Then
                            DataGridView1.Item(2, l).Value = k.Replace(a1(0), "")
                            DataGridView1.Item(2, l).ToolTipText = "На трассе: " & k.Replace(a1(0), "")
                        Else
                            DataGridView1.Item(2, l).Value = k.Substring(0, k.IndexOf(a1(0)))
                            DataGridView1.Item(2, l).ToolTipText = "На трассе: " & k.Substring(0, k.IndexOf(a1(0)))
                        End If

                        ' With one number, column 3 gets the number converted by CInt, so "12"
                        ' gives 12. With several numbers it gets the text from the first number
                        ' onward, so "12/1" stays text.
                        If a1.Length = 1 Then
                            DataGridView1.Item(3, l).Value = CInt(a1(0))
                            DataGridView1.Item(3, l).ToolTipText = "На трассе: " & a1(0)
                            DataGridView1.Item(3, l).Style.BackColor = Color.White
                        Else
                            DataGridView1.Item(3, l).Value = k.Substring(k.IndexOf(a1(0)))
                            DataGridView1.Item(3, l).ToolTipText = "На трассе: " & k.Substring(k.IndexOf(a1(0)))
                            DataGridView1.Item(3, l).Style.BackColor = Color.White
                        End If


                        ' Column 6 gets mStr, which this method keeps as an empty string.
                        DataGridView1.Item(4, l).Value = attEW(4).TextString
                        DataGridView1.Item(4, l).ToolTipText = "На трассе: " + attEW(4).TextString
                        DataGridView1.Item(5, l).Value = ew.Layer
                        DataGridView1.Item(5, l).ToolTipText = "На трассе: " + ew.Layer
                        DataGridView1.Item(6, l).Value = mStr
                        DataGridView1.Item(6, l).ToolTipText = "На трассе: " & mStr
                        ' Column 7 takes attribute 6 under each of the three applications.
                        If progIDstr = "AutoCAD.Application" Then
                            DataGridView1.Item(7, l).Value = attEW(6).TextString
                            DataGridView1.Item(7, l).ToolTipText = "На трассе: " + attEW(6).TextString
                        End If
                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                            DataGridView1.Item(7, l).Value = attEW(6).TextString
                            DataGridView1.Item(7, l).ToolTipText = "На трассе: " + attEW(6).TextString
                        End If
                        DataGridView1.Item(8, l).Value = attEW(2).TextString
                        DataGridView1.Item(8, l).ToolTipText = "На трассе: " + attEW(2).TextString


                        'заполняем таблицу координатами блока


                        Dim prov As String = ""
                        Try
                            ' Form1.OBRVIN receives the attribute array and attribute 2. Column 9
                            ' shows prov afterwards, and prov stays empty if the call throws.
                            Form1.OBRVIN(attEW, attEW(2).TextString, prov)
                        Catch ex As Exception
                        End Try

                        DataGridView1.Item(9, l).Value = prov
                        DataGridView1.Item(9, l).ToolTipText = "На трассе: " + prov

                        ' Column 10 gets the raw attribute 1 text after its first "\P". When there
                        ' is no "\P", IndexOf returns -1, so Remove(0, 1) drops only the first
                        ' character.
                        DataGridView1.Item(10, l).Value = attEW(1).TextString.ToString.Remove(0, attEW(1).TextString.ToString.IndexOf("\P") + 2)
                        DataGridView1.Item(10, l).ToolTipText = "На трассе: " + attEW(1).TextString.ToString.Remove(0, attEW(1).TextString.ToString.IndexOf("\P") + 2)
                        ' Z is zeroed and the end point is the insertion point plus length times
                        ' (cos, sin) of the angle, using dynamic properties 0 and 1. An insertion
                        ' point of (100, 50) with length 20 and angle 0 gives (120, 50).
                        insp = ew.InsertionPoint
                        insp(2) = 0
                        insp2(0) = insp(0) + dynPropsEW(0).value * Math.Cos(dynPropsEW(1).value)
                        insp2(1) = insp(1) + dynPropsEW(0).value * Math.Sin(dynPropsEW(1).value)
                        insp2(2) = 0
                        ' Coordinates are shown as "X; Y" with four decimals, using the current
                        ' culture's decimal separator.
                        DataGridView1.Item(11, l).Value = Format(insp(0), "0.0000") + "; " + Format(insp(1), "0.0000")
                        DataGridView1.Item(11, l).ToolTipText = "На трассе: " + Format(insp(0), "0.0000") + "; " + Format(insp(1), "0.0000")
                        DataGridView1.Item(12, l).Value = Format(insp2(0), "0.0000") + "; " + Format(insp2(1), "0.0000")
                        DataGridView1.Item(12, l).ToolTipText = "На трассе: " + Format(insp2(0), "0.0000") + "; " + Format(insp2(1), "0.0000")

                        ' A label reduced to "Отв. №" shows an empty column 13, but its tooltip
                        ' still carries attribute 3.
                        If DataGridView1.Item(2, l).Value = "Отв. №" Then
                            DataGridView1.Item(13, l).Value = ""
                            DataGridView1.Item(13, l).ToolTipText = "На трассе: " + attEW(3).TextString
                        Else
                            DataGridView1.Item(13, l).Value = attEW(3).TextString
                            DataGridView1.Item(13, l).ToolTipText = "На трассе: " + attEW(3).TextString
                        End If

                        'проверка блока на угол и высоту
                        Try
                            ' Columns 14 and 15 get dynamic properties 15 and 13 times 1000
                            ' divided by MASHTAB. The check multiplies MASHTAB back in, so the
                            ' limit applies to the raw value times 1000. With MASHTAB 2 and a raw
                            ' value of 0.2, the column shows 100, and since 100 × 2 = 200 is below
                            ' 300, it becomes "0".
                            DataGridView1.Item(14, l).Value = CStr(dynPropsEW(15).value * 1000 / Form1.MASHTAB)
                            If CDbl(DataGridView1.Item(14, l).Value) * Form1.MASHTAB < 300 Then
                                DataGridView1.Item(14, l).Value = "0"
                            End If
                            DataGridView1.Item(15, l).Value = CStr(dynPropsEW(13).value * 1000 / Form1.MASHTAB)
                            If CDbl(DataGridView1.Item(15, l).Value) * Form1.MASHTAB < 300 Then
                                DataGridView1.Item(15, l).Value = "0"
                            End If
                            ' Applies only to blocks flagged by NOVIYBlock = 1 with a nonzero
                            ' column 14. If property 52 plus 0.1 reaches twice property 15, column
                            ' 14 switches to property 52 when property 54 also passes that test.
                            ' Otherwise it switches to property 52 when column 15 is nonzero, and
                            ' stays at property 15 when column 15 is "0".
                            If NOVIYBlock = 1 Then

                                If DataGridView1.Item(14, l).Value <> "0" Then
                                    If dynPropsEW(52).value + 0.1 >= (2 * dynPropsEW(15).value) Then 'можно не првоерять
                                        If dynPropsEW(54).value + 0.1 >= (2 * dynPropsEW(15).value) Then
                                            DataGridView1.Item(14, l).Value = CStr(dynPropsEW(52).value * 1000 / Form1.MASHTAB)
                                        Else
                                            If DataGridView1.Item(15, l).Value = "0" Then
                                                DataGridView1.Item(14, l).Value = CStr(dynPropsEW(15).value * 1000 / Form1.MASHTAB)
                                            Else
                                                DataGridView1.Item(14, l).Value = CStr(dynPropsEW(52).value * 1000 / Form1.MASHTAB)
                                            End If
                                        End If
                                    End If


                                End If
                            End If


                            ' Tooltips are set after any resets, so they show the final value,
                            ' including "0".
                            DataGridView1.Item(14, l).ToolTipText = "На трассе: " + DataGridView1.Item(14, l).Value
                            DataGridView1.Item(15, l).ToolTipText = "На трассе: " + DataGridView1.Item(15, l).Value
                        Catch ex As Exception
                        End Try

                        ' Column 16 shows property 0 divided by MASHTAB with one decimal, while
                        ' its tooltip shows the unscaled value. A value of 25 at scale 5 shows
                        ' 5.0, with the culture's decimal separator.
                        DataGridView1.Item(16, l).Value = Format(CDbl(dynPropsEW(0).value) / Form1.MASHTAB, "0.0")

                        DataGridView1.Item(16, l).ToolTipText = "На трассе: " + Format(dynPropsEW(0).value, "0.0")
                        DataGridView1.Item(17, l).ToolTipText = "Открыть"


                        'таблица координат входов и выходов (Единая система)
                        Try

                            ' When NOVIYBlock is positive, the tags of columns 11 and 12 carry
                            ' attribute 17 and those of columns 13 and 14 carry attribute 16.
                            ' Otherwise all four tags are emptied so no stale values remain.
                            If NOVIYBlock > 0 Then
                                DataGridView1.Item(11, l).Tag = attEW(17).TextString
                                DataGridView1.Item(12, l).Tag = attEW(17).TextString
                                DataGridView1.Item(13, l).Tag = attEW(16).TextString
                                DataGridView1.Item(14, l).Tag = attEW(16).TextString
                            Else
                                DataGridView1.Item(11, l).Tag = ""
                                DataGridView1.Item(12, l).Tag = ""
                                DataGridView1.Item(13, l).Tag = ""
                                DataGridView1.Item(14, l).Tag = ""
                            End If

                        Catch ex As Exception
                        End Try



                        ' Columns 18 and 20 both get attribute 7, and columns 19 and 22 get
                        ' attribute 8 with attribute 13 as their tag. Columns 24 and 25 are
                        ' optional and are skipped silently if they throw. Columns 21 and 23 get
                        ' attribute 9, or "0" when it is empty.
                        If progIDstr = "AutoCAD.Application" Then
                            DataGridView1.Item(18, l).Value = attEW(7).TextString
                            DataGridView1.Item(20, l).Value = attEW(7).TextString
                            DataGridView1.Item(19, l).Value = attEW(8).TextString
                            DataGridView1.Item(22, l).Value = attEW(8).TextString

                            DataGridView1.Item(19, l).Tag = attEW(13).TextString
                            DataGridView1.Item(22, l).Tag = attEW(13).TextString
                            Try
                                DataGridView1.Item(24, l).Value = attEW(11).TextString
                                DataGridView1.Item(25, l).Value = dynPropsEW(23).value
                            Catch ex As Exception
                            End Try
                            If attEW(9).TextString = "" Then
                                DataGridView1.Item(21, l).Value = "0"
                                DataGridView1.Item(23, l).Value = "0"
                            Else
                                DataGridView1.Item(21, l).Value = attEW(9).TextString
                                DataGridView1.Item(23, l).Value = attEW(9).TextString
                            End If
                        End If

                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                            DataGridView1.Item(18, l).Value = attEW(7).TextString
                            DataGridView1.Item(20, l).Value = attEW(7).TextString
                            DataGridView1.Item(19, l).Value = attEW(8).TextString
                            DataGridView1.Item(22, l).Value = attEW(8).TextString

                            DataGridView1.Item(19, l).Tag = attEW(13).TextString
                            DataGridView1.Item(22, l).Tag = attEW(13).TextString
                            Try
                                DataGridView1.Item(24, l).Value = attEW(11).TextString
                                DataGridView1.Item(25, l).Value = dynPropsEW(23).value
                            Catch ex As Exception
                            End Try
                            If attEW(9).TextString = "" Then
                                DataGridView1.Item(21, l).Value = "0"
                                DataGridView1.Item(23, l).Value = "0"
                            Else
                                DataGridView1.Item(21, l).Value = attEW(9).TextString
                                DataGridView1.Item(23, l).Value = attEW(9).TextString

                            End If
                        End If
                        ' This tooltip is reached only if every required read above succeeded. Any
                        ' earlier exception jumps to the outer catch and leaves the previous
                        ' tooltip in place.
                        DataGridView1.Item(17, l).ToolTipText = "Соответствует!!!"
                        'ОТВЕТВЛЕНИЯ
                        Try

                            ' Columns 30 to 39 are cleared before the entries are read.
                            DataGridView1.Item(30, l).Value = False
                            ' These flags are cleared first so that entries from an earlier
                            ' refresh cannot stay set.
                            DataGridView1.Item(31, l).Value = False
                            DataGridView1.Item(32, l).Value = False
                            DataGridView1.Item(33, l).Value = False
                            DataGridView1.Item(34, l).Value = False
                            DataGridView1.Item(35, l).Value = False
                            DataGridView1.Item(36, l).Value = False
                            DataGridView1.Item(37, l).Value = False
                            DataGridView1.Item(38, l).Value = False
                            DataGridView1.Item(39, l).Value = False

                            ' Column 21 holds entries separated by "^". Each entry sets columns 30
                            ' to 39 when it contains "1]" to "10]". A value of "0" or an empty
                            ' value leaves all ten flags False.
                            If ((DataGridView1.Item(21, l).Value <> "") And (DataGridView1.Item(21, l).Value <> "0")) Then
                                Dim sogl() As String
                                sogl = DataGridView1.Item(21, l).Value.ToString.Split("^")
                                ' With no filter chosen, or the first filter item selected, every
                                ' entry counts.
                                If ToolStripComboBox1.Text = "" Then
                                    For iy = 0 To sogl.Length - 1


                                        If sogl(iy).Contains("1]") Then
                                            DataGridView1.Item(30, l).Value = True
                                        End If
                                        If sogl(iy).Contains("2]") Then
                                            DataGridView1.Item(31, l).Value = True
                                        End If
                                        If sogl(iy).Contains("3]") Then
                                            DataGridView1.Item(32, l).Value = True
                                        End If
                                        If sogl(iy).Contains("4]") Then
                                            DataGridView1.Item(33, l).Value = True
                                        End If
                                        If sogl(iy).Contains("5]") Then
                                            DataGridView1.Item(34, l).Value = True
                                        End If
                                        If sogl(iy).Contains("6]") Then
                                            DataGridView1.Item(35, l).Value = True
                                        End If
                                        If sogl(iy).Contains("7]") Then
                                            DataGridView1.Item(36, l).Value = True
                                        End If
                                        If sogl(iy).Contains("8]") Then
                                            DataGridView1.Item(37, l).Value = True
                                        End If
                                        If sogl(iy).Contains("9]") Then
                                            DataGridView1.Item(38, l).Value = True
                                        End If
                                        If sogl(iy).Contains("10]") Then
                                            DataGridView1.Item(39, l).Value = True
                                        End If
                                    Next
                                Else
                                    If ToolStripComboBox1.SelectedIndex = 0 Then
                                        For iy = 0 To sogl.Length - 1


                                            If sogl(iy).Contains("1]") Then
                                                DataGridView1.Item(30, l).Value = True
                                            End If
                                            If sogl(iy).Contains("2]") Then
                                                DataGridView1.Item(31, l).Value = True
                                            End If
                                            If sogl(iy).Contains("3]") Then
                                                DataGridView1.Item(32, l).Value = True
                                            End If
                                            If sogl(iy).Contains("4]") Then
                                                DataGridView1.Item(33, l).Value = True
                                            End If
                                            If sogl(iy).Contains("5]") Then
                                                DataGridView1.Item(34, l).Value = True
                                            End If
                                            If sogl(iy).Contains("6]") Then
                                                DataGridView1.Item(35, l).Value = True
                                            End If
                                            If sogl(iy).Contains("7]") Then
                                                DataGridView1.Item(36, l).Value = True
                                            End If
                                            If sogl(iy).Contains("8]") Then
                                                DataGridView1.Item(37, l).Value = True
                                            End If
                                            If sogl(iy).Contains("9]") Then
                                                DataGridView1.Item(38, l).Value = True
                                            End If
                                            If sogl(iy).Contains("10]") Then
                                                DataGridView1.Item(39, l).Value = True
                                            End If
                                        Next
                                    Else
                                        ' With another filter item selected, an entry counts only
                                        ' if its text before the first "*", split on ";", has
                                        ' exactly two fields and the second equals the selected
                                        ' index. With index 2, "p;2*5]" sets column 34. A
                                        ' non-numeric second field throws and stops the loop,
                                        ' keeping the flags already set.
                                        For iy = 0 To sogl.Length - 1
                                            Dim soglasovano() As String
                                            soglasovano = sogl(iy).Split("*")
                                            Dim soglasovano1() As String
                                            soglasovano1 = soglasovano(0).Split(";")
                                            If soglasovano1.Length = 2 Then
                                                If ToolStripComboBox1.SelectedIndex = soglasovano1(1) Then
                                                    If sogl(iy).Contains("1]") Then
                                                        DataGridView1.Item(30, l).Value = True
                                                    End If
                                                    If sogl(iy).Contains("2]") Then
                                                        DataGridView1.Item(31, l).Value = True
                                                    End If
                                                    If sogl(iy).Contains("3]") Then
                                                        DataGridView1.Item(32, l).Value = True
                                                    End If
                                                    If sogl(iy).Contains("4]") Then
                                                        DataGridView1.Item(33, l).Value = True
                                                    End If
                                                    If sogl(iy).Contains("5]") Then
                                                        DataGridView1.Item(34, l).Value = True
                                                    End If
                                                    If sogl(iy).Contains("6]") Then
                                                        DataGridView1.Item(35, l).Value = True
                                                    End If
                                                    If sogl(iy).Contains("7]") Then
                                                        DataGridView1.Item(36, l).Value = True
                                                    End If
                                                    If sogl(iy).Contains("8]") Then
                                                        DataGridView1.Item(37, l).Value = True
                                                    End If
                                                    If sogl(iy).Contains("9]") Then
                                                        DataGridView1.Item(38, l).Value = True
                                                    End If
                                                    If sogl(iy).Contains("10]") Then
                                                        DataGridView1.Item(39, l).Value = True
                                                    End If
                                                End If
                                            End If
                                        Next

                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            ' PROVERCA gets the row index and the dynamic properties after all
                            ' columns are filled. Its errors are ignored.
                            PROVERCA(l, dynPropsEW)
                        Catch ex As Exception
                        End Try

                    Catch ex As Exception

                    End Try


                End If
' Reached after a row is filled or after its handle failed to resolve. Unchecked or hidden rows
' also come here without any work.
Promejutok:


                If ((Me.DataGridView1.Item(1, i).Value = True) And (Me.DataGridView1.Rows(i).Visible)) Then
                    If Me.DataGridView1.Item(0, i).Style.BackColor = Color.Black Then
                        ' A row is removed only when its handle cell was blackened, which happens
                        ' when its block could not be found. Because i then points to a different
                        ' row, callers must not reuse i for this row.
                        Me.DataGridView1.Rows.Remove(Me.DataGridView1.Rows(i))
                    End If
                End If

                ' An e of 0 shows "updated", including for rows that were skipped, and any failure
                ' shows "removed". Random.Next with equal bounds returns that bound, so the toast
                ' always gets 2000 and a height of 100.
                If e = 0 Then
                    Try
                        Dim NotForm = New ToastForm(rng.Next(2000, 2000), "Опора обновлена!!!")
                        NotForm.Height = rng.Next(100, 100)
                        NotForm.Show()
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        Dim NotForm = New ToastForm(rng.Next(2000, 2000), "Опора удалена из файла!!!")
                        NotForm.Height = rng.Next(100, 100)
                        NotForm.Show()
                    Catch ex As Exception
                    End Try

                End If
            Catch ex As Exception

            End Try
        End If

' Every exit, whether by an error message, by declining the prompt, or by the normal end, resets
' koff here.
Konec:
        koff = 0
    End Sub


End Class

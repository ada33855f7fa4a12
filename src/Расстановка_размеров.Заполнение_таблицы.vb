' Fills this form's grid with one row per visible insert of a chosen block in the active AutoCAD
' drawing, ordered by the numbers found in one of the block's attribute texts. When VID is 1 the
' block name and attribute index come from the current row's Tag in Кабельное_освещение's grid.
' When VID is 0 or 2 the user picks a block on screen and attribute 0 is read. Both branches scan
' every insert in the drawing through a named selection set and fill the same four columns the
' same way. Every exit path runs through ExitForm2, which hides the progress bar, shows the grid
' again and clears KOFF.
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Partial Public Class Расстановка_размеров
    Inherits Form


    ''' <summary>
    ''' Handler for the fill button; the branch taken depends on the shared VID value, and other VID
    ''' values skip both branches and go straight to the toast.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        Try
            '//////////////////
            If VID = 1 Then

                Dim Otvet As MsgBoxResult
                Dim Stil1 As MsgBoxStyle
                Dim Soob1, Zag1 As String
                Soob1 = "ЗАПОЛНИТЬ таблицу?"
                Stil1 = MsgBoxStyle.YesNoCancel
                Zag1 = "Сообщение"

                ' Only a Yes answer continues; No, Cancel, Abort and Ignore all jump to ExitForm2.
                Otvet = MsgBox(Soob1, Stil1 + MsgBoxStyle.Question + TopMostMsg, Zag1)
                If Otvet = vbNo Or Otvet = vbCancel Or Otvet = vbAbort Or Otvet = vbIgnore Then
                    GoTo ExitForm2
                End If


                ' KOFF stays 1 while the grid is rebuilt and is reset to 0 at ExitForm2 on every
                ' path.
                KOFF = 1

                ToolStripLabel1.Visible = False
                ' Clearing rows and hiding the grid first means a rerun replaces the table instead
                ' of appending to it.
                DataGridView1.RowCount = 0
                DataGridView1.Visible = False
                ComboBox2.Items.Clear()
                ComboBox2.Text = Nothing
                ' "!Все" is added first so it sits at index 0 of the layer filter, ahead of the
                ' layer names collected later.
                ComboBox2.Items.Add("!Все")
                ComboBox1.SelectedIndex = 0
                TextBox1.Text = ""
                TextBox2.Text = ""

                '-8. Если auto-cad закрыт - выход
                Dim ret_CADminus As Integer = 0
                Кабель_основная.FunCADminus(ret_CADminus, Кабельное_освещение.AcadApp)
                ' FunCADminus reports 1 through its ByRef argument when it finds no usable
                ' AutoCAD, which aborts the fill.
                If ret_CADminus = 1 Then
                    GoTo ExitForm2
                End If
                '-7. Если чертеж закрыт - выход
                Try
                    Кабельное_освещение.Activdoc.Activate()
                Catch ex As Exception
                    ' Activate throws if the stored document is no longer open, so the file name
                    ' is shown and the fill stops.
                    MsgBox("Файл: " & Кабельное_освещение.ActName & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo ExitForm2
                End Try
                '-6. Присвоить массиву текст с активной строки
                Dim razdel() As String = Кабельное_освещение.DataGridView1.Item(2, Кабельное_освещение.NOMtab).Tag.ToString.Split("^")
                ' Implicit conversion from text; a non-numeric field 3 raises an exception caught
                ' by the outer Catch.
                Dim atrib As Integer = razdel(3)

                ' Add fails if a selection set with the same name already exists, so any leftover
                ' "Brirolio33" is deleted first.
                For Each s As Object In Кабельное_освещение.Activdoc.SelectionSets


                    If s.Name = "Brirolio33" Then

                        s.Delete()

                        Exit For
                    End If


                Next


                ' мой фильтр
                Dim GroupCode(0) As Short
                Dim Cond(0) As Object

                ' DXF group code 0 filters by entity type, so only block inserts enter the set.
                GroupCode(0) = 0
                Cond(0) = "insert"



                ' создаём набор и применяем фильтр
                Dim SS As Object = Кабельное_освещение.Activdoc.SelectionSets.Add("Brirolio33")
                ' Mode 5 selects over the whole drawing rather than by window or pick, with the
                ' insert filter applied.
                SS.Select(5, System.Reflection.Missing.Value, System.Reflection.Missing.Value, GroupCode, Cond)
                ProgressBar1.Value = 0
                ProgressBar1.Step = 1
                ' One PerformStep per object in the set, so the bar fills exactly once over the
                ' scan.
                ProgressBar1.Maximum = SS.Count
                ProgressBar1.Visible = True
                For Each Объект In SS
                    ProgressBar1.PerformStep()
                    If Объект.ObjectName = "AcDbBlockReference" Then
                        ' Only visible inserts whose effective name equals razdel(0) produce rows.
                        If Объект.EffectiveName = razdel(0) And Объект.Visible = True Then
                            Dim atrColl As Object
                            atrColl = Объект.GetAttributes
                            ' Attribute position atrib is taken in GetAttributes order; an index
                            ' past the end throws into the outer Catch, leaving the rows added so
                            ' far unsorted.
                            Dim zn As String = atrColl(atrib).TextString


                            ' Each match is a run of digits, so "12-3/4" gives "12", "3" and "4";
                            ' the groups feed the sort key and the parity flag below.
                            Dim digitsOnly As String() = (From M As Match In Regex.Matches(zn, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray

                            ' Inserts whose attribute is empty add no row.
                            If zn <> "" Then
                                DataGridView1.Rows.Add()

                                ' Column 0 keeps the entity Handle in Tag and the raw attribute
                                ' text as its value.
                                DataGridView1.Item(0, DataGridView1.RowCount - 1).Tag = Объект.Handle
                                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = zn
                                ' Sort key in column 1 is built from the digit groups; text with
                                ' no digits or more than six groups gets no key.
                                If digitsOnly.Length = 1 Then
                                    ' Late-bound multiply turns the text into a number: "12" gives
                                    ' 1200000.
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000)
                                    Try
                                        Dim A1 As Integer = CInt(digitsOnly(0))
                                        ' Column 3 is 1 when the last digit group is even and 0
                                        ' when odd; 7 / 2 = 3.5 differs from its truncation 3, so
                                        ' 7 gives 0.
                                        If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                        Else
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                        End If
                                    Catch exception As Exception

                                    End Try
                                End If

                                If digitsOnly.Length = 2 Then
                                    ' Numeric left operand makes + add the second group as a
                                    ' number: "12/3" gives 1200000 + 3 = 1200003.
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000 + (digitsOnly(1)))
                                    Try
                                        ' Groups too large for Integer make CInt throw; the empty
                                        ' Catch then leaves column 3 blank for that row.
                                        Dim A1 As Integer = CInt(digitsOnly(1))
                                        If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                        Else
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                        End If
                                    Catch exception As Exception

                                    End Try
                                End If

                                If digitsOnly.Length = 3 Then
                                    ' Three groups: "1.2.3" gives 100000 + 2000 + 3 = 102003,
                                    ' ordered group by group while the second group stays under
                                    ' 100 and the third under 1000.
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000 + digitsOnly(1) * 1000 + digitsOnly(2))
                                    Try
                                        Dim A1 As Integer = CInt(digitsOnly(2))
                                        If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                        Else
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                        End If
                                    Catch exception As Exception

                                    End Try
                                End If

                                If digitsOnly.Length = 4 Then
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000 + digitsOnly(1) * 1000 + digitsOnly(2) + digitsOnly(3) / 1000)
                                    Try
                                        Dim A1 As Integer = CInt(digitsOnly(3))
                                        If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                        Else
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                        End If
                                    Catch exception As Exception

                                    End Try
                                End If

                                If digitsOnly.Length = 5 Then
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000 + digitsOnly(1) * 1000 + digitsOnly(2) + digitsOnly(3) / 1000 + digitsOnly(4) / 100000)
                                    Try
                                        Dim A1 As Integer = CInt(digitsOnly(4))
                                        If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                        Else
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                        End If
                                    Catch exception As Exception

                                    End Try
                                End If

                                If digitsOnly.Length = 6 Then
                                    ' Groups five and six add 1/100000 and 1/10000000 of their
                                    ' value after the fourth group's thousandths.
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000 + digitsOnly(1) * 1000 + digitsOnly(2) + digitsOnly(3) / 1000 + digitsOnly(4) / 100000 + digitsOnly(5) / 10000000)

                                    Try
                                        Dim A1 As Integer = CInt(digitsOnly(5))
                                        If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                        Else
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                        End If
                                    Catch exception As Exception

                                    End Try
                                End If


                                ' Column 2 shows the insert's layer and its Tag is reset to an
                                ' empty string.
                                DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = Объект.Layer
                                DataGridView1.Item(2, DataGridView1.RowCount - 1).Tag = ""
                                ' Each layer name is added to ComboBox2 only once, giving a list
                                ' of the distinct layers found.
                                If ComboBox2.Items.Contains(DataGridView1.Item(2, DataGridView1.RowCount - 1).Value) = False Then
                                    ComboBox2.Items.Add(DataGridView1.Item(2, DataGridView1.RowCount - 1).Value)
                                End If
                                ' Column 3's Tag keeps the insertion point of the block beside the
                                ' parity value.
                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Tag = Объект.Insertionpoint

                            End If


                        End If
                    End If
                Next


                ' Rows are ordered ascending by the numeric key in column 1, not by the attribute
                ' text.
                DataGridView1.Sort(DataGridView1.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)
                ' Clearing the current cell and selection leaves no row highlighted after the
                ' refill.
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                If DataGridView1.RowCount > 0 Then
                    ToolStripLabel1.Visible = True
                    ' Label shows the number of rows added, for example "N = 14 шт.", and index 0
                    ' selects "!Все".
                    ToolStripLabel1.Text = "N = " & CStr(DataGridView1.RowCount) & " шт."
                    ComboBox2.SelectedIndex = 0
                Else
                    ToolStripLabel1.Visible = False
                End If

            End If


            '//////////////////
            If VID = 0 Or VID = 2 Then


                ' Pick branch: the block type is taken from the user's on-screen selection instead
                ' of the other form's row.
                Dim Otvet As MsgBoxResult
                Dim Stil1 As MsgBoxStyle
                Dim Soob1, Zag1 As String
                Soob1 = "Выберите опоры/блоки на трассе!"
                Stil1 = MsgBoxStyle.YesNoCancel
                Zag1 = "Сообщение"

                ' Same rule as the first branch: only Yes continues.
                Otvet = MsgBox(Soob1, Stil1 + MsgBoxStyle.Question + TopMostMsg, Zag1)
                If Otvet = vbNo Or Otvet = vbCancel Or Otvet = vbAbort Or Otvet = vbIgnore Then
                    GoTo ExitForm2
                End If

                KOFF = 1
                ToolStripLabel1.Visible = False
                DataGridView1.RowCount = 0
                DataGridView1.Visible = False
                ComboBox2.Items.Clear()
                ComboBox2.Text = Nothing
                ComboBox2.Items.Add("!Все")
                ComboBox1.SelectedIndex = 0
                TextBox1.Text = ""
                TextBox2.Text = ""
                '--------------------------------------------------
                '-5. Выбрать объекты на чертеже
                Dim ret_CAD As Integer = 0
                Кабель_основная.FunCAD(ret_CAD, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
                ' FunCAD reports 1 through ret_CAD when AutoCAD or the drawing is unavailable.
                If ret_CAD = 1 Then GoTo ExitForm2
                '1. Сделать АВТОКАД активным
                Кабель_основная.FunActiv()
                '2. Объявление переменных

                Dim StrokaTab As Integer
                Dim Объект = Nothing
                Dim ss As Object
                '3. Выполнение
                Try
                    ' Leftover "Brirolio72" is deleted so the Add below can reuse the name.
                    ss = Кабель_основная.Activdoc.SelectionSets
                    For Each s As Object In ss
                        Объект = s
                        If s.Name = "Brirolio72" Then
                            Объект.Delete()
                            Exit For
                        End If
                    Next

                    ' мой фильтр
                    Dim GroupCode(0) As Short
                    Dim Cond(0) As Object

                    GroupCode(0) = 0
                    Cond(0) = "insert"

                    Объект = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio72")
                    Объект.SelectOnScreen(GroupCode, Cond)

                    ' Empty pick shows a notice and stops without touching the cleared grid.
                    If Объект.Count = 0 Then
                        MsgBox("Ничего не выбрано!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        GoTo ExitForm2
                    End If
                Catch ex As Exception
                    ' Any failure during picking, such as the user cancelling, ends the fill
                    ' silently.
                    GoTo ExitForm2
                End Try
                StrokaTab = 0
                ' Loop variable reuses the name of the set being iterated; the enumerator is taken
                ' from the set before the first reassignment.
                For Each Объект In Объект
                    If Объект.ObjectName = "AcDbBlockReference" Then

                        ' Only the first picked block reference drives the fill; StrokaTab becomes
                        ' 1 afterwards, so later picks are passed over.
                        If StrokaTab = 0 Then

                            ' Effective name of the picked insert selects which block's inserts
                            ' are listed from the whole drawing.
                            Dim blok As String = Объект.EffectiveName
                            For Each s As Object In Кабель_основная.Activdoc.SelectionSets
                                If s.Name = "Brirolio7" Then

                                    s.Delete()

                                    Exit For
                                End If
                            Next


                            ' мой фильтр
                            Dim GroupCode(0) As Short
                            Dim Cond(0) As Object

                            GroupCode(0) = 0
                            Cond(0) = "insert"

                            Dim NSS As Object = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio7")
                            ' Whole-drawing selection again, so all inserts of that block are
                            ' listed, not only the picked ones.
                            NSS.Select(5, System.Reflection.Missing.Value, System.Reflection.Missing.Value, GroupCode, Cond)
                            ProgressBar1.Minimum = 0
                            ProgressBar1.Value = 0
                            ProgressBar1.Step = 1
                            ProgressBar1.Maximum = NSS.Count
                            ProgressBar1.Visible = True
                            For Each Объект1 As Object In NSS : Объект = Объект1
                                ProgressBar1.PerformStep()
                                If Объект.ObjectName = "AcDbBlockReference" Then
                                    If Объект.EffectiveName = blok And Объект.Visible = True Then
                                        Dim atrColl As Object
                                        atrColl = Объект.GetAttributes
                                        ' This branch always reads the first attribute, unlike the
                                        ' VID = 1 branch, which uses the index from the Tag.
                                        Dim zn As String = atrColl(0).TextString

                                        ' Same digit-group parsing, key building and parity rule
                                        ' as in the first branch.
                                        Dim digitsOnly As String() = (From M As Match In Regex.Matches(zn, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray

                                        If zn <> "" Then
                                            DataGridView1.Rows.Add()

                                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Tag = Объект.Handle
                                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = zn
                                            If digitsOnly.Length = 1 Then
                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000)
                                                Try
                                                    Dim A1 As Integer = CInt(digitsOnly(0))
                                                    If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                                    Else
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                                    End If
                                                Catch exception As Exception

                                                End Try
                                            End If

                                            If digitsOnly.Length = 2 Then
                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000 + (digitsOnly(1)))
                                                Try
                                                    Dim A1 As Integer = CInt(digitsOnly(1))
                                                    If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                                    Else
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                                    End If
                                                Catch exception As Exception

                                                End Try
                                            End If

                                            If digitsOnly.Length = 3 Then
                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000 + digitsOnly(1) * 1000 + digitsOnly(2))
                                                Try
                                                    Dim A1 As Integer = CInt(digitsOnly(2))
                                                    If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                                    Else
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                                    End If
                                                Catch exception As Exception

                                                End Try
                                            End If

                                            If digitsOnly.Length = 4 Then
                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000 + digitsOnly(1) * 1000 + digitsOnly(2) + digitsOnly(3) / 1000)
                                                Try
                                                    Dim A1 As Integer = CInt(digitsOnly(3))
                                                    If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                                    Else
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                                    End If
                                                Catch exception As Exception

                                                End Try
                                            End If

                                            If digitsOnly.Length = 5 Then
                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000 + digitsOnly(1) * 1000 + digitsOnly(2) + digitsOnly(3) / 1000 + digitsOnly(4) / 100000)
                                                Try
                                                    Dim A1 As Integer = CInt(digitsOnly(4))
                                                    If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                                    Else
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                                    End If
                                                Catch exception As Exception

                                                End Try
                                            End If

                                            If digitsOnly.Length = 6 Then
                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = (digitsOnly(0) * 100000 + digitsOnly(1) * 1000 + digitsOnly(2) + digitsOnly(3) / 1000 + digitsOnly(4) / 100000 + digitsOnly(5) / 10000000)

                                                Try
                                                    Dim A1 As Integer = CInt(digitsOnly(5))
                                                    If (A1 / 2) = Math.Truncate((A1 / 2)) Then
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 1
                                                    Else
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = 0
                                                    End If
                                                Catch exception As Exception

                                                End Try
                                            End If


                                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = Объект.Layer
                                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Tag = ""
                                            If ComboBox2.Items.Contains(DataGridView1.Item(2, DataGridView1.RowCount - 1).Value) = False Then
                                                ComboBox2.Items.Add(DataGridView1.Item(2, DataGridView1.RowCount - 1).Value)
                                            End If
                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Tag = Объект.Insertionpoint

                                        End If


                                    End If
                                End If
                            Next


                            DataGridView1.Sort(DataGridView1.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)
                            DataGridView1.CurrentCell = Nothing
                            DataGridView1.ClearSelection()
                            If DataGridView1.RowCount > 0 Then
                                ToolStripLabel1.Visible = True
                                ToolStripLabel1.Text = "N = " & CStr(DataGridView1.RowCount) & " шт."
                                ComboBox2.SelectedIndex = 0
                            Else
                                ToolStripLabel1.Visible = False

                            End If
                            ' Marks the table as filled so later blocks in the pick do not rebuild
                            ' it.
                            StrokaTab = 1
                        End If


                    Else
                        ' Any picked object that is not a block reference stops the loop with a
                        ' notice, even after the table is filled.
                        MsgBox("Выбрать можно только блок!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                        GoTo ExitForm2
                    End If


                Next

            End If


            Try
                Dim toastForm As ToastForm

                ' Next with equal bounds returns that bound, so the toast lasts 2000 and is 100
                ' high.
                Dim duration As Integer = rng.Next(2000, 2000)
                toastForm = New ToastForm(duration, "Команда выполнена УСПЕШНО!!!")

                toastForm.Height = rng.Next(100, 100)

                ' Toast errors are swallowed so they never turn a finished fill into an error
                ' message.
                toastForm.Show()
            Catch
            End Try

        Catch ex As Exception
            ' Outer handler catches failures such as a bad Tag or attribute index, then falls
            ' through to ExitForm2 to restore the form.
            MsgBox("Ошибка при заполнении таблицы: " & ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try

' Common exit for success, cancel and error: the grid is shown again and KOFF is cleared.
ExitForm2:

        ProgressBar1.Visible = False
        DataGridView1.Visible = True
        KOFF = 0
    End Sub

End Class

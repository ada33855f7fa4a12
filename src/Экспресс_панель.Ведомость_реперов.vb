' Builds a Word list of the "Репер" block references that the user picks in the active AutoCAD
' drawing. Each selected block's first attribute text, its numeric key and its insertion
' coordinates go into DataGridView1. The grid is then sorted by that key and copied into the first
' table of a Word template, which is saved under a name the user chooses. Most failures are
' swallowed, and the error and empty paths jump to Konec so that the progress form Form4 is
' closed.
Imports System.Text.RegularExpressions

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem98_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem98.Click
        Try
            ' FunCAD reports through this ByRef flag, and a value of 1 ends the command before
            ' anything is shown, so Konec is not needed on that path.
            Dim bDobor As Integer = 0
            Кабель_основная.FunCAD(bDobor, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            If bDobor = 1 Then Exit Sub
            Кабель_основная.FunActiv()
            Try
                MsgBox("Выберите реперы на трассе!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception

            End Try
            Dim ssObj = Nothing
            Try
                ' The named set "Sokol72" is removed first because adding a selection set whose
                ' name already exists would fail.
                Dim Ss = Кабель_основная.Activdoc.SelectionSets
                For Each ssObj In Ss
                    If ssObj.Name = "Sokol72" Then
                        ssObj.Delete()
                        Exit For
                    End If
                Next
                Dim FilterType(0) As Short, FilterData(0) As Object
                ' DXF group code 0 filters by entity type, so "insert" limits the on-screen pick
                ' to block references.
                FilterType(0) = 0 : FilterData(0) = "insert"
                ssObj = Кабель_основная.Activdoc.SelectionSets.Add("Sokol72")
                ssObj.SelectOnScreen(FilterType, FilterData)
                If ssObj.Count = 0 Then
                    MsgBox("Ничего не выбрано!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo Konec
                End If
            Catch ex As Exception
                GoTo Konec
            End Try
            ' Kontrol becomes 1 only when at least one block named "Репер" is found, and this
            ' separates an empty result from a selection of other blocks.
            Dim Kontrol As Integer = 0
            ' Clearing the grid keeps rows from an earlier run out of the new document.
            DataGridView1.RowCount = 0
            Form4.Show()
            Form4.ProgressBar1.Minimum = 0
            Form4.ProgressBar1.Value = 0
            Form4.ProgressBar1.Step = 1
            ' The bar advances once per selected object, including objects that are skipped.
            Form4.ProgressBar1.Maximum = ssObj.Count
            For Each cel In ssObj
                Form4.ProgressBar1.PerformStep()
                If cel.ObjectName = "AcDbBlockReference" Then
                    If cel.EffectiveName = "Репер" Then
                        Kontrol = 1
                        Dim PT = cel.Insertionpoint
                        Dim att = cel.GetAttributes
                        Dim SvoistvaBloka = cel.GetDynamicBlockProperties
                        Dim VneTrasa As String = ""
                        ' Only the first attribute is read, so the block must have at least one
                        ' attribute, or the outer Catch silently ends the command.
                        VneTrasa = att(0).TextString
                        Dim input As String = VneTrasa
                        ' Each match begins with a run of digits, so the text is split into its
                        ' digit groups.
                        Dim pattern As String = "[0-9]+(\[0-9]+)?"
                        Dim KolMassiv() As String = (From M As Match In Regex.Matches(input, pattern) Select M.Groups(0).Value).ToArray

                        DataGridView1.Rows.Add()
                        ' The sort key weights up to three digit groups by 1000000, 1000 and 1.
                        ' For example, "12+345.6" gives 12, 345 and 6, which makes 12345006. With
                        ' no groups or more than three groups, column 3 stays empty.
                        If KolMassiv.Length = 1 Then DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CDbl(KolMassiv(0)) * 1000000
                        If KolMassiv.Length = 2 Then DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CDbl(KolMassiv(0)) * 1000000 + CDbl(KolMassiv(1)) * 1000
                        If KolMassiv.Length = 3 Then DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CDbl(KolMassiv(0)) * 1000000 + CDbl(KolMassiv(1)) * 1000 + CDbl(KolMassiv(2))
                        DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = VneTrasa

                        ' The Y coordinate goes into the DISTANCE column and X into column 11,
                        ' both rounded with the Первоначальная.OKRUGLENIE format.
                        DataGridView1.Item(DISTANCE, DataGridView1.RowCount - 1).Value = Format(PT(1), Первоначальная.OKRUGLENIE)
                        DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = Format(PT(0), Первоначальная.OKRUGLENIE)
                    End If
                End If
            Next
            If Kontrol = 0 Then
                MsgBox("Вы не выбрали ни одного репера!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                GoTo Konec
            End If
            ' These extra steps fill the bar, because PerformStep stops at Maximum.
            For Integer1 = 0 To 200
                Form4.ProgressBar1.PerformStep()

            Next
            Try
                Form4.Close()
            Catch ex As Exception

            End Try

            Try
                If DataGridView1.RowCount > 0 Then
                    ' Sorting by the numeric key in column 3 sets the order and the numbering of
                    ' the rows in the document.
                    DataGridView1.Sort(DataGridView1.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
                    Dim Documen As Object = New Object
                    Dim WordObj As Object = New Object
                    Dim WordObj2 As Object = New Object
                    Dim Kontrol_Zapuska_Worda As Integer = 0
                    Try
                        ' A template in the put1 folder takes priority over the copy in the
                        ' application's Файлы folder.
                        If System.IO.File.Exists(Кабель_основная.put1 & "Ведомость реперов.docx") Then
                            Try
                                ' A running Word instance is reused. Only when none exists is a
                                ' new one created, and Kontrol_Zapuska_Worda records that.
                                WordObj = GetObject(, "Word.Application")
                            Catch ex As Exception
                                WordObj = CreateObject("Word.Application")
                                Kontrol_Zapuska_Worda = 1
                            End Try
                            Documen = WordObj.Documents.Open(Кабель_основная.put1 & "Ведомость реперов.docx")
                        Else
                            If System.IO.File.Exists(Application.StartupPath & "\Файлы\Ведомость реперов.docx") Then
                                Try
                                    WordObj = GetObject(, "Word.Application")


                                Catch ex As Exception
                                    WordObj = CreateObject("Word.Application")
                                    Kontrol_Zapuska_Worda = 1
                                End Try
                                Documen = WordObj.Documents.Open(Application.StartupPath & "\Файлы\Ведомость реперов.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo Konec
                            End If
                        End If


                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Konec
                    End Try
                    ' Word stays hidden while the user picks a file name and while the table is
                    ' filled.
                    WordObj.Visible = False
                    SaveFileDialog1.FileName = "Ведомость реперов"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Try
                            ' thread1 runs Кабель_основная.startForm1 while the table is filled
                            ' and is aborted after saving.
                            thread1 = New Threading.Thread(AddressOf Кабель_основная.startForm1)
                            thread1.Start()
                        Catch ex As Exception

                        End Try

                        ' Filling starts at the second row of the template's first table, so the
                        ' first row is left untouched.
                        Dim Schetchik As Integer = 2
                        Dim table As Object = Documen.Tables(1)
                        Dim MyRange As Object
                        For SchetchikDataGridView1 = 0 To DataGridView1.RowCount - 1
                            ' The template rows are used first, and a row is appended only when
                            ' the grid has more entries than the table.
                            If Schetchik > table.Rows.Count Then
                                table.Rows.Add()
                            End If
                            MyRange = table.Cell(Schetchik, 1)
                            ' The cells get the running number with a trailing dot, the attribute
                            ' text, Y and then X, in grid order after sorting.
                            MyRange.Range.Text = SchetchikDataGridView1 + 1 & "."
                            MyRange = table.Cell(Schetchik, 2)
                            MyRange.Range.Text = DataGridView1.Item(2, SchetchikDataGridView1).Value
                            MyRange = table.Cell(Schetchik, 3)
                            MyRange.Range.Text = DataGridView1.Item(DISTANCE, SchetchikDataGridView1).Value
                            MyRange = table.Cell(Schetchik, 4)
                            MyRange.Range.Text = DataGridView1.Item(11, SchetchikDataGridView1).Value

                            Schetchik = Schetchik + 1
                        Next

                        Try
                            Кабель_основная.SHTAMPZapoln(Documen, 1)
                        Catch ex As Exception

                        End Try

                        Documen.SaveAs(SaveFileDialog1.FileName)
                        Documen.Activate()
                        WordObj.Visible = True
                        Try
                            thread1.Abort()
                        Catch ex As Exception

                        End Try

                        MsgBox("Ведомость реперов СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' On cancel the template is closed unsaved, and Word is quit only if this
                        ' command started it, so a session the user already had open is left
                        ' running.
                        Documen.Close()
                        WordObj.Visible = True
                        If Kontrol_Zapuska_Worda = 1 Then WordObj.Quit()
                    End If
                End If


            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
' Every path that reaches this label closes Form4, and the Try absorbs the case where it is
' already closed.
Konec:
        Try
            Form4.Close()
        Catch ex As Exception

        End Try

    End Sub

End Class

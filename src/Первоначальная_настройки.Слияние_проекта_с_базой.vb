' Copies project records from the five project grids of Первоначальная_База into their base
' counterparts in a fixed order. The order is: wires (DataGridView51 into DataGridView5 and
' dsПровод), then DataGridView11 into DataGridView1 and dsПроект, then DataGridView31 into
' DataGridView3 and dsОпора, then DataGridView21 into DataGridView2 and dsКаталог, and last
' DataGridView41 into DataGridView4 and dsСтойка. The wire section must run before the
' DataGridView11 section, because that section looks up wire rows in DataGridView5 and edits the
' caret-separated DISTANCE lists, which hold one entry per DataGridView1 row. Every section builds
' a text key in the shared IMAPOS member to pair project and base rows, inserts unmatched rows
' straight into the dataset table and saves them at once, and sets a flag that causes a second
' save at the end for rows edited in place. One progress bar on the form advances once per project
' row across all five sections.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Data.OleDb
Partial Public Class Первоначальная_настройки
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Merges the five project grids of Первоначальная_База into the matching base grids and the
    ''' tables of Первоначальная. Each project row with a handled status either overwrites the first
    ''' base row with the same key or is added as a new row with status "2". Some columns are always
    ''' blanked. Changed tables are saved at the end, and a message in the IAZIK language reports
    ''' the result. Each of the five sections has its own Try. An exception in the wire section is
    ''' shown and ends the merge there; in a later section it ends that section's remaining rows
    ''' silently while later sections still run.
    ''' </summary>
    Sub BAZACE(ByVal NameP As String)
        ' The outer Try catches what the section Trys do not. That includes the progress bar
        ' setup, the adapter saves at the end and the result messages. Such an exception shows its
        ' text and skips any save or message still to come.
        Try
            ' These five flags start at 0 and are set to 1 when a section changes or adds a row.
            ' At the end they decide which adapters run Update and which message appears. G
            ' belongs to dsПроект, A to dsПровод, B to dsОпора, C to dsКаталог and D to dsСтойка,
            ' whatever the inline comments say.
            Dim G As Integer = 0 'Признак сохранения проект
            Dim A As Integer = 0 'Признак сохранения проводов
            Dim B As Integer = 0 'Признак сохранения опор
            ' Only the catalogue section sets C, and C only triggers the save of dsКаталог.
            Dim C As Integer = 0 'Признак сохранения провод
            Dim D As Integer = 0 'Признак сохранения стойки
            ' The maximum is the sum of the five project grid row counts, and each project row
            ' performs exactly one step, even when it is skipped. For example, with 10, 4, 6, 3
            ' and 7 rows the maximum is 30, and the bar is full only after the stand section has
            ' finished.
            ToolStripProgressBar1.Maximum = Первоначальная_База.DataGridView11.Rows.Count + Первоначальная_База.DataGridView21.Rows.Count + Первоначальная_База.DataGridView31.Rows.Count + Первоначальная_База.DataGridView41.Rows.Count + Первоначальная_База.DataGridView51.Rows.Count
            ' The value is reset so that repeated runs on the same form start from an empty bar.
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' This Try differs from the later sections. An exception here shows a message and
            ' leaves the whole Sub, so no later section runs and none of the saves at the end run.
            ' New wire rows already inserted stay saved, because each insert calls Update at once,
            ' but overwrites made in DataGridView5 are not sent.
            Try
                'Работаем С ПРОВОДАМИ
                For I As Integer = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1 'Перебираем проект
                    ' The step comes before the DBNull test so that skipped rows still move the
                    ' bar.
                    ToolStripProgressBar1.PerformStep()
                    ' Column 27 holds the wire status. A DBNull status is skipped, because
                    ' comparing DBNull with a string would raise an exception and end the merge.
                    If Первоначальная_База.DataGridView51(27, I).Value Is DBNull.Value Then Continue For
                    '==Проверяем на актуальность 
                    If Первоначальная_База.DataGridView51(27, I).Value = "1" Or Первоначальная_База.DataGridView51(27, I).Value = "3" Or Первоначальная_База.DataGridView51(27, I).Value = "2" Then
                        '================================================================
                        Dim H As Integer = 0 'Признак нахождения строки в базе настроек
                        ' This is a linear search of the base wire rows, and the first row with an
                        ' equal key wins. If the base holds duplicate keys, only the first of them
                        ' is updated.
                        For N As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 'Перебираем базу
                            ' The wire key joins columns 1, 2 and 7 with single spaces. For
                            ' example, "A", "B" and "C" give "A B C". The same key is built for
                            ' the project row, so both sides must match in all three columns. A
                            ' DBNull in any of these cells makes the + raise an exception.
                            IMAPOS = Первоначальная_База.DataGridView5(1, N).Value + " " + Первоначальная_База.DataGridView5(2, N).Value + " " + Первоначальная_База.DataGridView5(7, N).Value
                            '================
                            If IMAPOS = Первоначальная_База.DataGridView51(1, I).Value + " " + Первоначальная_База.DataGridView51(2, I).Value + " " + Первоначальная_База.DataGridView51(7, I).Value Then 'Запись в БАЗЕ совпадает с настройками
                                Первоначальная_База.DataGridView5(1, N).Value = Первоначальная_База.DataGridView51(1, I).Value
                                Первоначальная_База.DataGridView5(2, N).Value = Первоначальная_База.DataGridView51(2, I).Value
                                Первоначальная_База.DataGridView5(3, N).Value = Первоначальная_База.DataGridView51(3, I).Value
                                Первоначальная_База.DataGridView5(4, N).Value = Первоначальная_База.DataGridView51(4, I).Value
                                Первоначальная_База.DataGridView5(5, N).Value = Первоначальная_База.DataGridView51(5, I).Value
                                Первоначальная_База.DataGridView5(6, N).Value = ""
                                Первоначальная_База.DataGridView5(7, N).Value = Первоначальная_База.DataGridView51(7, I).Value
                                Первоначальная_База.DataGridView5(8, N).Value = Первоначальная_База.DataGridView51(8, I).Value
                                Первоначальная_База.DataGridView5(9, N).Value = Первоначальная_База.DataGridView51(9, I).Value
                                Первоначальная_База.DataGridView5(DISTANCE, N).Value = Первоначальная_База.DataGridView51(DISTANCE, I).Value
                                Первоначальная_База.DataGridView5(11, N).Value = Первоначальная_База.DataGridView51(11, I).Value
                                Первоначальная_База.DataGridView5(12, N).Value = Первоначальная_База.DataGridView51(12, I).Value
                                Первоначальная_База.DataGridView5(13, N).Value = Первоначальная_База.DataGridView51(13, I).Value
                                Первоначальная_База.DataGridView5(14, N).Value = Первоначальная_База.DataGridView51(14, I).Value
                                Первоначальная_База.DataGridView5(15, N).Value = Первоначальная_База.DataGridView51(15, I).Value
                                Первоначальная_База.DataGridView5(16, N).Value = Первоначальная_База.DataGridView51(16, I).Value
                                Первоначальная_База.DataGridView5(17, N).Value = Первоначальная_База.DataGridView51(17, I).Value
                                Первоначальная_База.DataGridView5(18, N).Value = Первоначальная_База.DataGridView51(18, I).Value
                                Первоначальная_База.DataGridView5(19, N).Value = Первоначальная_База.DataGridView51(19, I).Value
                                Первоначальная_База.DataGridView5(20, N).Value = Первоначальная_База.DataGridView51(20, I).Value
                                Первоначальная_База.DataGridView5(21, N).Value = Первоначальная_База.DataGridView51(21, I).Value
                                Первоначальная_База.DataGridView5(22, N).Value = Первоначальная_База.DataGridView51(22, I).Value
                                Первоначальная_База.DataGridView5(23, N).Value = Первоначальная_База.DataGridView51(23, I).Value
                                Первоначальная_База.DataGridView5(24, N).Value = Первоначальная_База.DataGridView51(24, I).Value
                                Первоначальная_База.DataGridView5(25, N).Value = Первоначальная_База.DataGridView51(25, I).Value
                                Первоначальная_База.DataGridView5(26, N).Value = Первоначальная_База.DataGridView51(26, I).Value
                                ' Status handling: a project status of "1" or "3" is copied, while
                                ' "2" (a newly added row) is stored as "1" in the matched base
                                ' row. So a base row that is overwritten from the project never
                                ' keeps the "2" marker.
                                If Первоначальная_База.DataGridView51(27, I).Value = "1" Or Первоначальная_База.DataGridView51(27, I).Value = "3" Then Первоначальная_База.DataGridView5(27, N).Value = Первоначальная_База.DataGridView51(27, I).Value Else Первоначальная_База.DataGridView5(27, N).Value = "1"
                                Первоначальная_База.DataGridView5(28, N).Value = Первоначальная_База.DataGridView51(28, I).Value
                                Первоначальная_База.DataGridView5(29, N).Value = Первоначальная_База.DataGridView51(29, I).Value
                                Первоначальная_База.DataGridView5(30, N).Value = Первоначальная_База.DataGridView51(30, I).Value
                                Первоначальная_База.DataGridView5(31, N).Value = ""
                                Первоначальная_База.DataGridView5(32, N).Value = ""
                                Первоначальная_База.DataGridView5(33, N).Value = ""
                                Первоначальная_База.DataGridView5(34, N).Value = ""
                                ' H = 1 stops the insert branch below for this project row. A = 1
                                ' schedules the dsПровод save at the end. Exit For means later
                                ' base rows with the same key are left unchanged.
                                H = 1
                                A = 1
                                Exit For
                            End If
                        Next
                        ' No base wire row had the same key, so the project row is appended as a
                        ' new row of the dsПровод table.
                        If H = 0 Then
                            ' daTable is the dataset's own table, not a copy, so NewRow and
                            ' Rows.Add change dsПровод directly.
                            Dim daTable As DataTable = Первоначальная.dsПровод.Tables(0)
                            Dim daRow As DataRow = daTable.NewRow()
                            ' The new ID is the last grid row's column 0 plus one, for example 41
                            ' becomes 42. This assumes the last row holds the highest ID. With an
                            ' empty grid the first ID is 1.
                            If Первоначальная_База.DataGridView5.Rows.Count = 0 Then daRow(0) = 1 Else daRow(0) = Первоначальная_База.DataGridView5(0, Первоначальная_База.DataGridView5.Rows.Count - 1).Value + 1
                            ' From here the new row copies the project cells by the same column
                            ' numbers used in the overwrite branch above. Columns 6 and 31 to 34
                            ' are blanked, and column 27 is set to "2".
                            daRow(1) = Первоначальная_База.DataGridView51(1, I).Value
                            daRow(2) = Первоначальная_База.DataGridView51(2, I).Value
                            daRow(3) = Первоначальная_База.DataGridView51(3, I).Value
                            daRow(4) = Первоначальная_База.DataGridView51(4, I).Value
                            daRow(5) = Первоначальная_База.DataGridView51(5, I).Value
                            ' Column 6 is blanked for new rows, just as it is in the overwrite
                            ' branch.
                            daRow(6) = ""
                            daRow(7) = Первоначальная_База.DataGridView51(7, I).Value
                            daRow(8) = Первоначальная_База.DataGridView51(8, I).Value
                            daRow(9) = Первоначальная_База.DataGridView51(9, I).Value
                            daRow(DISTANCE) = Первоначальная_База.DataGridView51(DISTANCE, I).Value
                            daRow(11) = Первоначальная_База.DataGridView51(11, I).Value
                            daRow(12) = Первоначальная_База.DataGridView51(12, I).Value
                            daRow(13) = Первоначальная_База.DataGridView51(13, I).Value
                            daRow(14) = Первоначальная_База.DataGridView51(14, I).Value
                            daRow(15) = Первоначальная_База.DataGridView51(15, I).Value
                            daRow(16) = Первоначальная_База.DataGridView51(16, I).Value
                            daRow(17) = Первоначальная_База.DataGridView51(17, I).Value
                            daRow(18) = Первоначальная_База.DataGridView51(18, I).Value
                            daRow(19) = Первоначальная_База.DataGridView51(19, I).Value
                            daRow(20) = Первоначальная_База.DataGridView51(20, I).Value
                            daRow(21) = Первоначальная_База.DataGridView51(21, I).Value
                            daRow(22) = Первоначальная_База.DataGridView51(22, I).Value
                            daRow(23) = Первоначальная_База.DataGridView51(23, I).Value
                            daRow(24) = Первоначальная_База.DataGridView51(24, I).Value
                            daRow(25) = Первоначальная_База.DataGridView51(25, I).Value
                            daRow(26) = Первоначальная_База.DataGridView51(26, I).Value
                            ' A new wire row always gets status "2", whatever the project status
                            ' was ("1", "2" or "3").
                            daRow(27) = "2"
                            daRow(28) = Первоначальная_База.DataGridView51(28, I).Value
                            daRow(29) = Первоначальная_База.DataGridView51(29, I).Value
                            daRow(30) = Первоначальная_База.DataGridView51(30, I).Value
                            ' Columns 31 to 34 are left empty on insert, matching the blanks
                            ' written in the overwrite branch.
                            daRow(31) = ""
                            daRow(32) = ""
                            daRow(33) = ""
                            daRow(34) = ""
                            ' The row is added, the grid is rebound to the table, and
                            ' daПровод.Update saves the new row at once. Later project rows in
                            ' this loop therefore search a DataGridView5 that already contains it,
                            ' and the next inserted ID is based on it.
                            daTable.Rows.Add(daRow)
                            Первоначальная_База.DataGridView5.DataSource = daTable
                            Первоначальная.daПровод.Update(Первоначальная.dsПровод.Tables(0))
                            ' This flag also triggers the final dsПровод save, which sends
                            ' overwrites made earlier in this loop.
                            A = 1
                        End If
                    End If
                Next
            Catch ex As Exception
                ' The message is system-modal, so it stays on top until the user closes it.
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal)
                ' Exit Sub skips the remaining four sections, the flag-driven saves and the result
                ' message.
                Exit Sub
            End Try
            '====================================================
            'Работаем С ОПОРАМИ
            Try
                ' This section merges DataGridView11 into DataGridView1 and the dsПроект table.
                ' Column 5 holds its status, and only "1" and "2" are handled here; "3" is
                ' ignored.
                For I As Integer = 0 To Первоначальная_База.DataGridView11.Rows.Count - 1 'Перебираем проект
                    ToolStripProgressBar1.PerformStep()
                    ' A DBNull status is skipped, so the string comparison below never sees
                    ' DBNull.
                    If Первоначальная_База.DataGridView11(5, I).Value Is DBNull.Value Then Continue For
                    '==Проверяем на актуальность 
                    If Первоначальная_База.DataGridView11(5, I).Value = "1" Or Первоначальная_База.DataGridView11(5, I).Value = "2" Then
                        '================================================================
                        Dim H As Integer = 0 'Признак нахождения строки в базе настроек
                        ' A linear search of DataGridView1, where the first row whose column 1
                        ' equals the project's column 1 is taken.
                        For N As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1 'Перебираем базу
                            ' Unlike the other sections, this key is the single column 1 value
                            ' with nothing joined to it.
                            IMAPOS = Первоначальная_База.DataGridView1(1, N).Value
                            '================
                            If IMAPOS = Первоначальная_База.DataGridView11(1, I).Value Then 'Запись в БАЗЕ совпадает с настройками
                                Первоначальная_База.DataGridView1(1, N).Value = Первоначальная_База.DataGridView11(1, I).Value
                                Первоначальная_База.DataGridView1(2, N).Value = Первоначальная_База.DataGridView11(2, I).Value
                                Первоначальная_База.DataGridView1(3, N).Value = Первоначальная_База.DataGridView11(3, I).Value
                                Первоначальная_База.DataGridView1(4, N).Value = Первоначальная_База.DataGridView11(4, I).Value
                                ' A project status of "2" is stored as "1" in the matched base
                                ' row. Any other handled status, which can only be "1" here, is
                                ' copied.
                                If Первоначальная_База.DataGridView11(5, I).Value <> "2" Then Первоначальная_База.DataGridView1(5, N).Value = Первоначальная_База.DataGridView11(5, I).Value Else Первоначальная_База.DataGridView1(5, N).Value = "1"
                                Первоначальная_База.DataGridView1(6, N).Value = Первоначальная_База.DataGridView11(6, I).Value
                                Первоначальная_База.DataGridView1(7, N).Value = Первоначальная_База.DataGridView11(7, I).Value
                                Первоначальная_База.DataGridView1(8, N).Value = Первоначальная_База.DataGridView11(8, I).Value
                                Первоначальная_База.DataGridView1(9, N).Value = Первоначальная_База.DataGridView11(9, I).Value
                                Первоначальная_База.DataGridView1(DISTANCE, N).Value = Первоначальная_База.DataGridView11(DISTANCE, I).Value
                                Первоначальная_База.DataGridView1(11, N).Value = Первоначальная_База.DataGridView11(11, I).Value
                                Первоначальная_База.DataGridView1(12, N).Value = ""
                                Первоначальная_База.DataGridView1(13, N).Value = ""
                                Первоначальная_База.DataGridView1(14, N).Value = ""
                                Первоначальная_База.DataGridView1(15, N).Value = ""
                                Первоначальная_База.DataGridView1(16, N).Value = ""
                                Первоначальная_База.DataGridView1(17, N).Value = ""
                                ' H blocks the insert branch, and G schedules the dsПроект save at
                                ' the end.
                                H = 1
                                G = 1
                                'Работаем проводами
                                Try
                                    ' Every base wire row is visited, including ones with no
                                    ' matching project wire row. Those rows are left unchanged
                                    ' because the inner search finds nothing.
                                    For M As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        ' The "0" default is never written in this branch, since
                                        ' NOMERSROKI is used only after a match has assigned it.
                                        Dim NOMERSROKI As String = "0"
                                        ' Any exception in the search or the rebuild of one base
                                        ' wire row is swallowed here. That row is left as it was,
                                        ' and the loop moves on to the next M.
                                        Try
                                            ' The bound is Rows.Count - 2, so the last row of
                                            ' DataGridView51 is never searched.
                                            For J As Integer = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1 - 1 '=== Это строки проекта
                                                ' The key is the same three-part, space-separated
                                                ' key used in the wire section, so a base wire row
                                                ' pairs with the project wire row it was merged
                                                ' from.
                                                IMAPOS = Первоначальная_База.DataGridView51(1, J).Value + " " + Первоначальная_База.DataGridView51(2, J).Value + " " + Первоначальная_База.DataGridView51(7, J).Value

                                                If IMAPOS = Первоначальная_База.DataGridView5(1, M).Value + " " + Первоначальная_База.DataGridView5(2, M).Value + " " + Первоначальная_База.DataGridView5(7, M).Value Then 'Запись в БАЗЕ совпадает с настройками
                                                    '==============
                                                    Dim mass() As String = Первоначальная_База.DataGridView51(DISTANCE, J).Value.Split("^")
                                                    ' Example: a project DISTANCE of "5^7^9" with I = 1
                                                    ' gives "7". If the list has fewer than I + 1 parts,
                                                    ' the index raises an exception and the outer Try
                                                    ' skips this base wire row.
                                                    NOMERSROKI = mass(I)

                                                    ' A failure while rebuilding the list leaves the
                                                    ' base wire row unchanged and still reaches the Exit
                                                    ' For below.
                                                    Try
                                                        ' The base row's own list, indexed by base row N
                                                        ' rather than by project row I.
                                                        Dim mass1() As String = Первоначальная_База.DataGridView5(DISTANCE, M).Value.Split("^")
                                                        Dim HH As String = ""
                                                        ' Each part is copied except the one at position N,
                                                        ' which is replaced. Example: "1^2^3" with N = 2 and
                                                        ' NOMERSROKI "7" becomes "1^2^7^". If the list has N
                                                        ' or fewer parts, nothing is replaced and the same
                                                        ' value is written back.
                                                        For RR As Integer = 0 To mass1.Length - 1
                                                            ' The parts are joined with a trailing caret, which
                                                            ' is removed below.
                                                            If RR <> N Then HH = HH & mass1(RR) & "^" Else HH = HH & NOMERSROKI & "^"
                                                        Next
                                                        ' Split returns at least one part, so HH always ends
                                                        ' with at least one caret to strip. For example,
                                                        ' "1^2^7^" becomes "1^2^7".
                                                        HH = HH.Remove(HH.Length - 1, 1)
                                                        Первоначальная_База.DataGridView5(DISTANCE, M).Value = HH
                                                        ' A is set even when the rebuilt value equals the
                                                        ' old one, which only means the dsПровод save at the
                                                        ' end will run.
                                                        A = 1
                                                    Catch ex As Exception
                                                    End Try

                                                    '==============
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Next
                                Catch ex As Exception
                                End Try
                                '=================
                                Exit For
                            End If
                        Next
                        ' No base row had the same column 1 value, so the project row is inserted
                        ' into dsПроект.
                        If H = 0 Then
                            ' This is the dataset's own table, so the new row becomes part of
                            ' dsПроект.
                            Dim daTable As DataTable = Первоначальная.dsПроект.Tables(0)
                            Dim daRow As DataRow = daTable.NewRow()
                            ' The new ID is the last DataGridView1 row's ID plus one, or 1 when
                            ' the grid is empty.
                            If Первоначальная_База.DataGridView1.Rows.Count = 0 Then daRow(0) = 1 Else daRow(0) = Первоначальная_База.DataGridView1(0, Первоначальная_База.DataGridView1.Rows.Count - 1).Value + 1
                            daRow(1) = Первоначальная_База.DataGridView11(1, I).Value
                            daRow(2) = Первоначальная_База.DataGridView11(2, I).Value
                            daRow(3) = Первоначальная_База.DataGridView11(3, I).Value
                            daRow(4) = Первоначальная_База.DataGridView11(4, I).Value
                            ' A new project row always gets status "2".
                            daRow(5) = "2"
                            daRow(6) = Первоначальная_База.DataGridView11(6, I).Value
                            daRow(7) = Первоначальная_База.DataGridView11(7, I).Value
                            daRow(8) = Первоначальная_База.DataGridView11(8, I).Value
                            daRow(9) = Первоначальная_База.DataGridView11(9, I).Value
                            daRow(DISTANCE) = Первоначальная_База.DataGridView11(DISTANCE, I).Value
                            daRow(11) = Первоначальная_База.DataGridView11(11, I).Value
                            ' Columns 12 to 17 are left empty, matching the blanks in the
                            ' overwrite branch.
                            daRow(12) = ""
                            daRow(13) = ""
                            daRow(14) = ""
                            daRow(15) = ""
                            daRow(16) = ""
                            daRow(17) = ""
                            ' The new row is added to the table, the grid is rebound, and daПроект
                            ' saves the row at once.
                            daTable.Rows.Add(daRow)
                            Первоначальная_База.DataGridView1.DataSource = daTable
                            Первоначальная.daПроект.Update(Первоначальная.dsПроект.Tables(0))
                            ' G triggers another dsПроект save at the end, which sends only rows
                            ' still marked as changed.
                            G = 1
                            'Работаем проводами
                            Try
                                ' The new base row has no DISTANCE entry yet, so one entry is
                                ' appended to every base wire row. Rows.Add puts the new row last
                                ' in the table, and this appended entry likewise sits at the end
                                ' of each list.
                                For M As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    ' "0" is the value appended when no project wire row has the
                                    ' same key or when reading its list fails.
                                    Dim NOMERSROKI As String = "0"
                                    ' If the search throws, for example at mass(I) when the
                                    ' project list is too short, NOMERSROKI keeps "0" and that
                                    ' value is still appended below.
                                    Try
                                        ' As in the overwrite branch, the last DataGridView51 row
                                        ' is not searched.
                                        For J As Integer = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1 - 1 '=== Это строки проекта
                                            ' The key is built the same way as in the wire
                                            ' section, so the wire rows pair by the same three
                                            ' columns.
                                            IMAPOS = Первоначальная_База.DataGridView51(1, J).Value + " " + Первоначальная_База.DataGridView51(2, J).Value + " " + Первоначальная_База.DataGridView51(7, J).Value

                                            If IMAPOS = Первоначальная_База.DataGridView5(1, M).Value + " " + Первоначальная_База.DataGridView5(2, M).Value + " " + Первоначальная_База.DataGridView5(7, M).Value Then 'Запись в БАЗЕ совпадает с настройками
                                                Dim mass() As String = Первоначальная_База.DataGridView51(DISTANCE, J).Value.Split("^")
                                                ' The first matching project wire row supplies the
                                                ' value, and the search stops there.
                                                NOMERSROKI = mass(I)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    ' The append runs for every base wire row, whether or not a
                                    ' match was found.
                                    Try
                                        ' Example: "1^2" with NOMERSROKI "7" becomes "1^2^7", and
                                        ' an empty list becomes "^7". A DBNull list makes the +
                                        ' raise an exception, which the Catch below swallows,
                                        ' leaving that row unchanged.
                                        Dim mergedValue As String = Первоначальная_База.DataGridView5(DISTANCE, M).Value + "^" + NOMERSROKI
                                        Первоначальная_База.DataGridView5(DISTANCE, M).Value = mergedValue
                                        ' A is set for each row appended, so the dsПровод save at
                                        ' the end will run.
                                        A = 1
                                    Catch ex As Exception
                                    End Try
                                Next
                            Catch ex As Exception
                            End Try
                            '====================
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            '=========================================
            'Работаем С ОПОРАМИ
            Try
                ' This section merges DataGridView31 into DataGridView3 and the dsОпора table.
                ' Column 25 holds its status, and "1" and "2" are handled.
                For I As Integer = 0 To Первоначальная_База.DataGridView31.Rows.Count - 1 'Перебираем проект
                    ToolStripProgressBar1.PerformStep()
                    ' A DBNull status is skipped before any comparison.
                    If Первоначальная_База.DataGridView31(25, I).Value Is DBNull.Value Then Continue For
                    '==Проверяем на актуальность 
                    If Первоначальная_База.DataGridView31(25, I).Value = "1" Or Первоначальная_База.DataGridView31(25, I).Value = "2" Then
                        '================================================================
                        Dim H As Integer = 0 'Признак нахождения строки в базе настроек
                        ' A linear search of DataGridView3, where the first key match wins.
                        For N As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 'Перебираем базу
                            ' The key joins columns 1 and 11 with no separator. For example, "P1"
                            ' and "10" give "P110", and the project side is built the same way.
                            IMAPOS = Первоначальная_База.DataGridView3(1, N).Value + Первоначальная_База.DataGridView3(11, N).Value
                            '================
                            If IMAPOS = Первоначальная_База.DataGridView31(1, I).Value + Первоначальная_База.DataGridView31(11, I).Value Then 'Запись в БАЗЕ совпадает с настройками
                                'Строки нашли и перебиваем данные
                                Первоначальная_База.DataGridView3(1, N).Value = Первоначальная_База.DataGridView31(1, I).Value
                                Первоначальная_База.DataGridView3(2, N).Value = Первоначальная_База.DataGridView31(2, I).Value
                                Первоначальная_База.DataGridView3(3, N).Value = Первоначальная_База.DataGridView31(3, I).Value
                                Первоначальная_База.DataGridView3(4, N).Value = Первоначальная_База.DataGridView31(4, I).Value
                                Первоначальная_База.DataGridView3(5, N).Value = Первоначальная_База.DataGridView31(5, I).Value
                                Первоначальная_База.DataGridView3(6, N).Value = Первоначальная_База.DataGridView31(6, I).Value
                                Первоначальная_База.DataGridView3(7, N).Value = Первоначальная_База.DataGridView31(7, I).Value
                                Первоначальная_База.DataGridView3(8, N).Value = Первоначальная_База.DataGridView31(8, I).Value
                                Первоначальная_База.DataGridView3(9, N).Value = Первоначальная_База.DataGridView31(9, I).Value
                                Первоначальная_База.DataGridView3(DISTANCE, N).Value = ""
                                Первоначальная_База.DataGridView3(11, N).Value = Первоначальная_База.DataGridView31(11, I).Value
                                Первоначальная_База.DataGridView3(12, N).Value = Первоначальная_База.DataGridView31(12, I).Value
                                Первоначальная_База.DataGridView3(13, N).Value = Первоначальная_База.DataGridView31(13, I).Value
                                Первоначальная_База.DataGridView3(14, N).Value = Первоначальная_База.DataGridView31(14, I).Value
                                Первоначальная_База.DataGridView3(15, N).Value = Первоначальная_База.DataGridView31(15, I).Value
                                Первоначальная_База.DataGridView3(16, N).Value = Первоначальная_База.DataGridView31(16, I).Value
                                Первоначальная_База.DataGridView3(17, N).Value = Первоначальная_База.DataGridView31(17, I).Value
                                Первоначальная_База.DataGridView3(18, N).Value = Первоначальная_База.DataGridView31(18, I).Value
                                Первоначальная_База.DataGridView3(19, N).Value = Первоначальная_База.DataGridView31(19, I).Value
                                Первоначальная_База.DataGridView3(20, N).Value = Первоначальная_База.DataGridView31(20, I).Value
                                Первоначальная_База.DataGridView3(21, N).Value = Первоначальная_База.DataGridView31(21, I).Value
                                Первоначальная_База.DataGridView3(22, N).Value = Первоначальная_База.DataGridView31(22, I).Value
                                Первоначальная_База.DataGridView3(23, N).Value = Первоначальная_База.DataGridView31(23, I).Value
                                Первоначальная_База.DataGridView3(24, N).Value = Первоначальная_База.DataGridView31(24, I).Value
                                ' A project status of "2" is stored as "1" in the matched base
                                ' row, and "1" is copied.
                                If Первоначальная_База.DataGridView31(25, I).Value <> "2" Then Первоначальная_База.DataGridView3(25, N).Value = Первоначальная_База.DataGridView31(25, I).Value Else Первоначальная_База.DataGridView3(25, N).Value = "1"
                                Первоначальная_База.DataGridView3(26, N).Value = Первоначальная_База.DataGridView31(26, I).Value
                                Первоначальная_База.DataGridView3(27, N).Value = Первоначальная_База.DataGridView31(27, I).Value
                                Первоначальная_База.DataGridView3(28, N).Value = Первоначальная_База.DataGridView31(28, I).Value
                                Первоначальная_База.DataGridView3(29, N).Value = Первоначальная_База.DataGridView31(29, I).Value
                                Первоначальная_База.DataGridView3(30, N).Value = Первоначальная_База.DataGridView31(30, I).Value
                                Первоначальная_База.DataGridView3(31, N).Value = ""
                                Первоначальная_База.DataGridView3(32, N).Value = ""
                                ' H blocks the insert branch, B schedules the dsОпора save, and
                                ' Exit For leaves later duplicates untouched.
                                H = 1
                                B = 1
                                Exit For
                            End If
                        Next
                        '===============
                        If H = 0 Then
                            ' No base row matched, so the project row is inserted into the dsОпора
                            ' table itself.
                            Dim daTable As DataTable = Первоначальная.dsОпора.Tables(0)
                            Dim daRow As DataRow = daTable.NewRow()
                            ' The new ID is the last DataGridView3 row's ID plus one, or 1 for an
                            ' empty grid.
                            If Первоначальная_База.DataGridView3.Rows.Count = 0 Then daRow(0) = 1 Else daRow(0) = Первоначальная_База.DataGridView3(0, Первоначальная_База.DataGridView3.Rows.Count - 1).Value + 1
                            daRow(1) = Первоначальная_База.DataGridView31(1, I).Value
                            daRow(2) = Первоначальная_База.DataGridView31(2, I).Value
                            daRow(3) = Первоначальная_База.DataGridView31(3, I).Value
                            daRow(4) = Первоначальная_База.DataGridView31(4, I).Value
                            daRow(5) = Первоначальная_База.DataGridView31(5, I).Value
                            daRow(6) = Первоначальная_База.DataGridView31(6, I).Value
                            daRow(7) = Первоначальная_База.DataGridView31(7, I).Value
                            daRow(8) = Первоначальная_База.DataGridView31(8, I).Value
                            daRow(9) = Первоначальная_База.DataGridView31(9, I).Value
                            ' The DISTANCE column is left empty on insert, just as it is blanked
                            ' in the overwrite branch.
                            daRow(DISTANCE) = ""
                            daRow(11) = Первоначальная_База.DataGridView31(11, I).Value
                            daRow(12) = Первоначальная_База.DataGridView31(12, I).Value
                            daRow(13) = Первоначальная_База.DataGridView31(13, I).Value
                            daRow(14) = Первоначальная_База.DataGridView31(14, I).Value
                            daRow(15) = Первоначальная_База.DataGridView31(15, I).Value
                            daRow(16) = Первоначальная_База.DataGridView31(16, I).Value
                            daRow(17) = Первоначальная_База.DataGridView31(17, I).Value
                            daRow(18) = Первоначальная_База.DataGridView31(18, I).Value
                            daRow(19) = Первоначальная_База.DataGridView31(19, I).Value
                            daRow(20) = Первоначальная_База.DataGridView31(20, I).Value
                            daRow(21) = Первоначальная_База.DataGridView31(21, I).Value
                            daRow(22) = Первоначальная_База.DataGridView31(22, I).Value
                            daRow(23) = Первоначальная_База.DataGridView31(23, I).Value
                            daRow(24) = Первоначальная_База.DataGridView31(24, I).Value
                            ' A new row always gets status "2".
                            daRow(25) = "2"
                            daRow(26) = Первоначальная_База.DataGridView31(26, I).Value
                            daRow(27) = Первоначальная_База.DataGridView31(27, I).Value
                            daRow(28) = Первоначальная_База.DataGridView31(28, I).Value
                            daRow(29) = Первоначальная_База.DataGridView31(29, I).Value
                            daRow(30) = Первоначальная_База.DataGridView31(30, I).Value
                            ' Columns 31 and 32 are left empty, matching the overwrite branch.
                            daRow(31) = ""
                            daRow(32) = ""
                            ' The row is added, the grid is rebound, and daОпора saves the row at
                            ' once.
                            daTable.Rows.Add(daRow)
                            Первоначальная_База.DataGridView3.DataSource = daTable
                            Первоначальная.daОпора.Update(Первоначальная.dsОпора.Tables(0))
                            ' B also triggers the dsОпора save at the end, for overwrites made in
                            ' this loop.
                            B = 1
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            '=======================================================
            'Работаем С КАТАЛОГОМ
            Try
                ' This section merges the catalogue grid DataGridView21 into DataGridView2 and
                ' dsКаталог. There is no separate status column; the status is the third caret
                ' part of column 21.
                For I As Integer = 0 To Первоначальная_База.DataGridView21.Rows.Count - 1 'Перебираем проект
                    ToolStripProgressBar1.PerformStep()
                    ' A DBNull or empty column 21 means the row is not handled, though it has
                    ' already stepped the progress bar.
                    If Первоначальная_База.DataGridView21(21, I).Value IsNot DBNull.Value Then
                        If Первоначальная_База.DataGridView21(21, I).Value <> "" Then
                            ' For example, "a^b^1" splits into "a", "b" and "1", and the status is
                            ' "1".
                            Dim masstros() As String = Первоначальная_База.DataGridView21(21, I).Value.Split("^")
                            ' Only a value with exactly three parts is handled. "a^b" or "a^b^c^1"
                            ' is skipped.
                            If masstros.Length = 3 Then
                                ' Statuses "1" and "2" are handled, and any other third part is
                                ' ignored.
                                If masstros(2) = "1" Or masstros(2) = "2" Then
                                    '==Проверяем на актуальность 
                                    '================================================================
                                    Dim H As Integer = 0 'Признак нахождения строки в базе настроек
                                    ' A linear search of DataGridView2, where the first key match
                                    ' wins.
                                    For N As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 'Перебираем базу
                                        ' The key joins column 1 and the DISTANCE column with no
                                        ' separator, and the project side is built the same way.
                                        IMAPOS = Первоначальная_База.DataGridView2(1, N).Value + Первоначальная_База.DataGridView2(DISTANCE, N).Value
                                        '================
                                        If IMAPOS = Первоначальная_База.DataGridView21(1, I).Value + Первоначальная_База.DataGridView21(DISTANCE, I).Value Then 'Запись в БАЗЕ совпадает с настройками
                                            Первоначальная_База.DataGridView2(1, N).Value = Первоначальная_База.DataGridView21(1, I).Value
                                            Первоначальная_База.DataGridView2(2, N).Value = Первоначальная_База.DataGridView21(2, I).Value
                                            Первоначальная_База.DataGridView2(3, N).Value = Первоначальная_База.DataGridView21(3, I).Value
                                            Первоначальная_База.DataGridView2(4, N).Value = Первоначальная_База.DataGridView21(4, I).Value
                                            Первоначальная_База.DataGridView2(5, N).Value = Первоначальная_База.DataGridView21(5, I).Value
                                            Первоначальная_База.DataGridView2(6, N).Value = Первоначальная_База.DataGridView21(6, I).Value
                                            Первоначальная_База.DataGridView2(7, N).Value = ""
                                            Первоначальная_База.DataGridView2(8, N).Value = Первоначальная_База.DataGridView21(8, I).Value
                                            Первоначальная_База.DataGridView2(9, N).Value = Первоначальная_База.DataGridView21(9, I).Value
                                            Первоначальная_База.DataGridView2(DISTANCE, N).Value = Первоначальная_База.DataGridView21(DISTANCE, I).Value
                                            Первоначальная_База.DataGridView2(11, N).Value = Первоначальная_База.DataGridView21(11, I).Value
                                            Первоначальная_База.DataGridView2(12, N).Value = Первоначальная_База.DataGridView21(12, I).Value
                                            Первоначальная_База.DataGridView2(13, N).Value = Первоначальная_База.DataGridView21(13, I).Value
                                            Первоначальная_База.DataGridView2(14, N).Value = Первоначальная_База.DataGridView21(14, I).Value
                                            Первоначальная_База.DataGridView2(15, N).Value = Первоначальная_База.DataGridView21(15, I).Value
                                            Первоначальная_База.DataGridView2(16, N).Value = Первоначальная_База.DataGridView21(16, I).Value
                                            Первоначальная_База.DataGridView2(17, N).Value = Первоначальная_База.DataGridView21(17, I).Value
                                            Первоначальная_База.DataGridView2(18, N).Value = Первоначальная_База.DataGridView21(18, I).Value
                                            Первоначальная_База.DataGridView2(19, N).Value = Первоначальная_База.DataGridView21(19, I).Value
                                            Первоначальная_База.DataGridView2(20, N).Value = Первоначальная_База.DataGridView21(20, I).Value
                                            ' For project status "1", base column 21 is replaced
                                            ' only when the base value's own third part is not
                                            ' "2". For example, base "x^y^2" stays as it is
                                            ' against project "p^q^1", while base "x^y^1" becomes
                                            ' "p^q^1". For project status "2", the project value
                                            ' is always written.
                                            If masstros(2) <> "2" Then
                                                ' flag = 1 records that the base row already carries
                                                ' "2" in its column 21 and must keep it.
                                                Dim flag As Integer = 0
                                                If Первоначальная_База.DataGridView2(21, N).Value IsNot DBNull.Value Then
                                                    If Первоначальная_База.DataGridView2(21, N).Value <> "" Then 'А есть ли признак троса в базе
                                                        Dim masstros1() As String = Первоначальная_База.DataGridView2(21, N).Value.Split("^")
                                                        ' A base value that does not have exactly three
                                                        ' parts never protects itself and is overwritten.
                                                        If masstros1.Length = 3 Then
                                                            If masstros1(2) = "2" Then 'Если Трос не существует, то это Трос (как Провод)
                                                                flag = 1
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                                ' Unlike the other sections, a project status of "2"
                                                ' is copied as it is and not turned into "1".
                                                If flag = 0 Then Первоначальная_База.DataGridView2(21, N).Value = Первоначальная_База.DataGridView21(21, I).Value
                                            Else
                                                Первоначальная_База.DataGridView2(21, N).Value = Первоначальная_База.DataGridView21(21, I).Value
                                            End If
                                            Первоначальная_База.DataGridView2(22, N).Value = Первоначальная_База.DataGridView21(22, I).Value
                                            Первоначальная_База.DataGridView2(23, N).Value = ""
                                            Первоначальная_База.DataGridView2(24, N).Value = ""
                                            Первоначальная_База.DataGridView2(25, N).Value = ""
                                            Первоначальная_База.DataGridView2(26, N).Value = ""
                                            Первоначальная_База.DataGridView2(27, N).Value = ""
                                            Первоначальная_База.DataGridView2(28, N).Value = ""
                                            Первоначальная_База.DataGridView2(29, N).Value = ""
                                            ' H blocks the insert branch, C schedules the
                                            ' dsКаталог save, and Exit For leaves later duplicates
                                            ' untouched.
                                            H = 1
                                            C = 1
                                            Exit For
                                        End If
                                    Next
                                    '===============
                                    If H = 0 Then
                                        ' No base row matched, so the project row is inserted into
                                        ' the dsКаталог table itself.
                                        Dim daTable As DataTable = Первоначальная.dsКаталог.Tables(0)
                                        Dim daRow As DataRow = daTable.NewRow()
                                        ' The new ID is the last DataGridView2 row's ID plus one,
                                        ' or 1 for an empty grid.
                                        If Первоначальная_База.DataGridView2.Rows.Count = 0 Then daRow(0) = 1 Else daRow(0) = Первоначальная_База.DataGridView2(0, Первоначальная_База.DataGridView2.Rows.Count - 1).Value + 1
                                        daRow(1) = Первоначальная_База.DataGridView21(1, I).Value
                                        daRow(2) = Первоначальная_База.DataGridView21(2, I).Value
                                        daRow(3) = Первоначальная_База.DataGridView21(3, I).Value
                                        daRow(4) = Первоначальная_База.DataGridView21(4, I).Value
                                        daRow(5) = Первоначальная_База.DataGridView21(5, I).Value
                                        daRow(6) = Первоначальная_База.DataGridView21(6, I).Value
                                        ' Column 7 is left empty, as it is in the overwrite
                                        ' branch.
                                        daRow(7) = ""
                                        daRow(8) = Первоначальная_База.DataGridView21(8, I).Value
                                        daRow(9) = Первоначальная_База.DataGridView21(9, I).Value
                                        daRow(DISTANCE) = Первоначальная_База.DataGridView21(DISTANCE, I).Value
                                        daRow(11) = Первоначальная_База.DataGridView21(11, I).Value
                                        daRow(12) = Первоначальная_База.DataGridView21(12, I).Value
                                        daRow(13) = Первоначальная_База.DataGridView21(13, I).Value
                                        daRow(14) = Первоначальная_База.DataGridView21(14, I).Value
                                        daRow(15) = Первоначальная_База.DataGridView21(15, I).Value
                                        daRow(16) = Первоначальная_База.DataGridView21(16, I).Value
                                        daRow(17) = Первоначальная_База.DataGridView21(17, I).Value
                                        daRow(18) = Первоначальная_База.DataGridView21(18, I).Value
                                        daRow(19) = Первоначальная_База.DataGridView21(19, I).Value
                                        daRow(20) = Первоначальная_База.DataGridView21(20, I).Value
                                        ' For a new catalogue row, the third part of column 21
                                        ' becomes "2" whatever the project status was. A project
                                        ' value already ending in "2" is copied unchanged.
                                        ' daRow(21) first takes the project value, which is then
                                        ' tested; with a DBNull or empty value the result is "^^2".
                                        daRow(21) = Первоначальная_База.DataGridView21(21, I).Value
                                        ' When the project status is already "2", the project
                                        ' value is kept. Otherwise the third part is rewritten
                                        ' below.
                                        If masstros(2) <> "2" Then
                                            ' If rewriting fails, daRow(21) keeps the copied
                                            ' project value.
                                            Try
                                                Dim flag As Integer = 0
                                                If daRow(21) IsNot DBNull.Value Then
                                                    If daRow(21) <> "" Then 'А есть ли признак троса в базе
                                                        Dim masstros1() As String = daRow(21).Split("^")
                                                        flag = 1
                                                        If masstros1.Length = 1 Then 'Если Трос не существует, то это Трос (как Провод)
                                                            daRow(21) = masstros1(0) + "^" + "^2"
                                                        End If
                                                        ' The outer checks already require three parts, so
                                                        ' this is the branch that runs in practice. For
                                                        ' example, "a^b^1" becomes "a^b^2".
                                                        If masstros1.Length = 2 Or masstros1.Length = 3 Then daRow(21) = masstros1(0) + "^" + masstros1(1) + "^2"
                                                    End If
                                                End If
                                                If flag = 0 Then daRow(21) = "^^2"
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ' Columns 22 to 29 are all empty on insert, including
                                        ' column 22, which the overwrite branch copies.
                                        daRow(22) = ""
                                        daRow(23) = ""
                                        daRow(24) = ""
                                        daRow(25) = ""
                                        daRow(26) = ""
                                        daRow(27) = ""
                                        daRow(28) = ""
                                        daRow(29) = ""
                                        ' The row is added, the grid is rebound, and daКаталог
                                        ' saves the row at once.
                                        daTable.Rows.Add(daRow)
                                        Первоначальная_База.DataGridView2.DataSource = daTable
                                        Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))
                                        ' C also triggers the dsКаталог save at the end, for
                                        ' overwrites made in this loop.
                                        C = 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            '================================================
            'Работаем С СТОЙКАМИ
            Try
                ' This section merges DataGridView41 into DataGridView4 and the dsСтойка table.
                ' Column 8 holds its status, and "1" and "2" are handled.
                For I As Integer = 0 To Первоначальная_База.DataGridView41.Rows.Count - 1 'Перебираем проект
                    ToolStripProgressBar1.PerformStep()
                    ' A DBNull status is skipped before any comparison.
                    If Первоначальная_База.DataGridView41(8, I).Value Is DBNull.Value Then Continue For
                    ' Если хотябы один из столбиков найденных в списке стойки, то ПРИНЦИПИАЛЬНО РАБОТАЕМ
                    If Первоначальная_База.DataGridView41(8, I).Value = "1" Or Первоначальная_База.DataGridView41(8, I).Value = "2" Then
                        '================================================================
                        Dim H As Integer = 0 'Признак нахождения строки в базе настроек
                        '================================================================
                        'в цикле перебираем строки в базе настроек на совпадение
                        For N As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 'Перебираем базу
                            '================
                            'Совпадение по номерам позиций
                            'В начале строим код из номеров позиций
                            '===============================================
                            IMAPOS = Первоначальная_База.DataGridView4(1, N).Value + Первоначальная_База.DataGridView4(11, N).Value
                            ' Если код строки базы совпадает с кодом строки проекта  то начинаем перебор, иначе следующая строка в базе
                            '=============================================================
                            If IMAPOS = Первоначальная_База.DataGridView41(1, I).Value + Первоначальная_База.DataGridView41(11, I).Value Then
                                Первоначальная_База.DataGridView4(1, N).Value = Первоначальная_База.DataGridView41(1, I).Value
                                Первоначальная_База.DataGridView4(2, N).Value = Первоначальная_База.DataGridView41(2, I).Value
                                Первоначальная_База.DataGridView4(3, N).Value = Первоначальная_База.DataGridView41(3, I).Value
                                Первоначальная_База.DataGridView4(4, N).Value = Первоначальная_База.DataGridView41(4, I).Value
                                Первоначальная_База.DataGridView4(5, N).Value = Первоначальная_База.DataGridView41(5, I).Value
                                Первоначальная_База.DataGridView4(6, N).Value = Первоначальная_База.DataGridView41(6, I).Value
                                Первоначальная_База.DataGridView4(7, N).Value = Первоначальная_База.DataGridView41(7, I).Value
                                ' A project status of "2" is stored as "1" in the matched base
                                ' row, and "1" is copied.
                                If Первоначальная_База.DataGridView41(8, I).Value <> "2" Then Первоначальная_База.DataGridView4(8, N).Value = Первоначальная_База.DataGridView41(8, I).Value Else Первоначальная_База.DataGridView4(8, N).Value = "1"
                                Первоначальная_База.DataGridView4(9, N).Value = ""
                                Первоначальная_База.DataGridView4(DISTANCE, N).Value = Первоначальная_База.DataGridView41(DISTANCE, I).Value
                                Первоначальная_База.DataGridView4(11, N).Value = Первоначальная_База.DataGridView41(11, I).Value
                                Первоначальная_База.DataGridView4(12, N).Value = Первоначальная_База.DataGridView41(12, I).Value
                                Первоначальная_База.DataGridView4(13, N).Value = ""
                                Первоначальная_База.DataGridView4(14, N).Value = ""
                                Первоначальная_База.DataGridView4(15, N).Value = ""
                                Первоначальная_База.DataGridView4(16, N).Value = ""
                                Первоначальная_База.DataGridView4(17, N).Value = ""
                                Первоначальная_База.DataGridView4(18, N).Value = ""
                                Первоначальная_База.DataGridView4(19, N).Value = ""
                                Первоначальная_База.DataGridView4(20, N).Value = ""
                                Первоначальная_База.DataGridView4(21, N).Value = ""
                                Первоначальная_База.DataGridView4(22, N).Value = ""
                                ' H blocks the insert branch, D schedules the dsСтойка save, and
                                ' Exit For stops at the first match.
                                H = 1
                                D = 1
                                Exit For
                            End If
                        Next
                        '===============
                        If H = 0 Then
                            ' No base row matched, so the project row is inserted into the
                            ' dsСтойка table itself.
                            Dim daTable As DataTable = Первоначальная.dsСтойка.Tables(0)
                            Dim daRow As DataRow = daTable.NewRow()
                            ' The new ID is the last DataGridView4 row's ID plus one, or 1 for an
                            ' empty grid.
                            If Первоначальная_База.DataGridView4.Rows.Count = 0 Then daRow(0) = 1 Else daRow(0) = Первоначальная_База.DataGridView4(0, Первоначальная_База.DataGridView4.Rows.Count - 1).Value + 1
                            daRow(1) = Первоначальная_База.DataGridView41(1, I).Value
                            daRow(2) = Первоначальная_База.DataGridView41(2, I).Value
                            daRow(3) = Первоначальная_База.DataGridView41(3, I).Value
                            daRow(4) = Первоначальная_База.DataGridView41(4, I).Value
                            daRow(5) = Первоначальная_База.DataGridView41(5, I).Value
                            daRow(6) = Первоначальная_База.DataGridView41(6, I).Value
                            daRow(7) = Первоначальная_База.DataGridView41(7, I).Value
                            ' A new row always gets status "2".
                            daRow(8) = "2"
                            daRow(9) = ""
                            daRow(DISTANCE) = Первоначальная_База.DataGridView41(DISTANCE, I).Value
                            daRow(11) = Первоначальная_База.DataGridView41(11, I).Value
                            daRow(12) = Первоначальная_База.DataGridView41(12, I).Value
                            ' Columns 13 to 22 are left empty, matching the overwrite branch.
                            daRow(13) = ""
                            daRow(14) = ""
                            daRow(15) = ""
                            daRow(16) = ""
                            daRow(17) = ""
                            daRow(18) = ""
                            daRow(19) = ""
                            daRow(20) = ""
                            daRow(21) = ""
                            daRow(22) = ""
                            ' The row is added, the grid is rebound, and daСтойка saves the row at
                            ' once.
                            daTable.Rows.Add(daRow)
                            Первоначальная_База.DataGridView4.DataSource = daTable
                            Первоначальная.daСтойка.Update(Первоначальная.dsСтойка.Tables(0))
                            ' D also triggers the dsСтойка save at the end, for overwrites made in
                            ' this loop.
                            D = 1
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            ' These saves send the changes still pending in each flagged table. DataAdapter.Update
            ' accepts the rows it writes by default, so rows already inserted and saved during the
            ' loops are not inserted again.
            If G = 1 Then Первоначальная.daПроект.Update(Первоначальная.dsПроект.Tables(0))
            If A = 1 Then Первоначальная.daПровод.Update(Первоначальная.dsПровод.Tables(0))
            If B = 1 Then Первоначальная.daОпора.Update(Первоначальная.dsОпора.Tables(0))
            If C = 1 Then Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))
            If D = 1 Then Первоначальная.daСтойка.Update(Первоначальная.dsСтойка.Tables(0))
            ' The message depends only on the flags. A section after the wire section that stopped
            ' on an exception still reports success if any earlier row had changed.
            If G = 0 And A = 0 And B = 0 And C = 0 And D = 0 Then
                ' IAZIK chooses the language: 0 for Russian, 1 for English. Any other value shows
                ' no result message at all.
                If IAZIK = 0 Then MsgBox("Изменений в базе не было!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                If IAZIK = 1 Then MsgBox("There were no changes in the database!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Message")
            Else
                ' This message appears when at least one flag is set, even if a section after the
                ' wire section ended early because of an exception.
                If IAZIK = 0 Then MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                If IAZIK = 1 Then MsgBox("Command completed successfully!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Message")
            End If
        Catch ex As Exception
            ' This reports exceptions from outside the section Trys, such as a failing adapter
            ' Update at the end. The remaining saves and the result message are then skipped.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal)
        End Try
    End Sub
End Class

' Adds the typical projects marked as new in DataGridView10 to the Проект table in one confirmed
' pass, together with the new rows of Провода_Ункомтех, Опора, _Стойка_ж_б and Каталог that those
' projects reference. A single click handler walks the new projects, follows each project's wire
' list into DataGridView20 and its Опора rows in DataGridView30, then follows each Опора row's
' lists into DataGridView40 and DataGridView50, inserting referenced rows still tagged "2". Each
' table's new keys start one above its current maximum key. The tables are written back through
' their table adapters only after the loop, and the grids are then renumbered and recoloured from
' snapshots taken before the first insert into each table.
Imports System.Drawing.Printing
Imports System.Management
Imports DocumentFormat.OpenXml
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports itextsharp.text.xml
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.JsonConvert
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports System.Security.Cryptography
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole add operation on one click. Grid cell tags carry a status code: "2" is a new
    ''' item (Плюс icon), "1" matches the base (равно icon), and "0" differs (Неравно icon). Each
    ''' inserted item is switched from "2" to "1" in its source grid, so a second click skips it.
    ''' The outer Try swallows every exception, and the toolbar restore at the end runs even when
    ''' the body fails partway.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Try
            ' Only a Yes answer goes on. No, Cancel, Abort and Ignore all leave through Exit Try,
            ' and TopMostMsg is added to the style flags together with the question icon.
            Dim Text As String = "Вы уверены, что хотите добавить ВСЕ новые типовые проекты???" : Dim Style As MsgBoxStyle : Dim Title As String : Dim Response As MsgBoxResult
            Style = MsgBoxStyle.YesNoCancel : Title = "Сообщение"
            Response = MsgBox(Text, Style + MsgBoxStyle.Question + TopMostMsg, Title)
            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then Exit Try
            ' The ComboBox filters are reset to index 0 here and before each table is touched, so
            ' that the grids read below show all their rows rather than a filtered subset.
            If ComboBox2.SelectedIndex <> 0 Then ComboBox2.SelectedIndex = 0
            ' While the handler runs, the toolbar shows only ToolStripTextBox1. Me.Update forces a
            ' repaint so that this state is visible during the long synchronous work, because the
            ' message loop does not run until the handler returns.
            ToolStripTextBox1.Visible = True : ToolStripLabel1.Visible = False : ToolStripButton14.Visible = False : ToolStripSplitButton1.Visible = False
            Me.Update()

            ' Switches TabControl2 to its first page before any grid is read or recoloured.
            TabControl2.SelectedIndex = 0 'переходим на вкладку провода
            Dim ercol10 As Integer = 0
            ' Counts new projects only to size YnikalnieTalletor.
            For k10 = 0 To DataGridView10.RowCount - 1 'проверяем наличие новых проводов
                If DataGridView10(9, k10).Tag = "2" Then ercol10 += 1
            Next

            ' YnikalnieTalletor holds the existing DataGridView1 rows plus one slot for each new
            ' project. Its columns are: status tag, wire-list tag, column 1 tag, and the key or
            ' column 1 value. Example: with 5 rows in DataGridView1 and 2 new projects, the upper
            ' bound is 6, so there are 7 slots. Slots 0–4 are filled from the grid and slots 5 and
            ' 6 are filled as projects are added.
            Dim YnikalnieTalletor(DataGridView1.RowCount - 1 + ercol10, 3) As String 'создаем массив сравниваемие проекты
            ' These arrays snapshot each dependent grid as pairs of column 1 value and status tag.
            ' Only array columns 0 and 1 are written. Each is sized to its grid's row count as it
            ' is at this moment.
            Dim NeYnikalnieTalletor(DataGridView2.RowCount - 1, 2) As String 'создаем массив не сравниваемие проекты
            Dim NeYnikalnieTalletor3(DataGridView3.RowCount - 1, 2) As String
            Dim NeYnikalnieTalletor4(DataGridView4.RowCount - 1, 2) As String
            Dim NeYnikalnieTalletor5(DataGridView5.RowCount - 1, 2) As String

            ' These values are the last filled index of each snapshot array and bound the repaint
            ' loops after saving. Only rERcol grows, by one for each project added, because only
            ' YnikalnieTalletor gets new entries.
            Dim rERcol As Integer = DataGridView1.RowCount - 1
            Dim rERcol10 As Integer = DataGridView2.RowCount - 1
            Dim rERcol3 As Integer = DataGridView3.RowCount - 1
            Dim rERcol4 As Integer = DataGridView4.RowCount - 1
            Dim rERcol5 As Integer = DataGridView5.RowCount - 1

            ' Clearing the current cell and calling EndEdit commits any pending edit in
            ' DataGridView3, so that its cell values are final before they are snapshotted and
            ' compared.
            DataGridView3.CurrentCell = Nothing : DataGridView3.EndEdit()

            ' Each ernomer flag is 0 until the first row is inserted into its table. On that first
            ' insert the matching grid is snapshotted and the maximum key is scanned. The flag
            ' then decides whether that table is saved and repainted after the loop.
            Dim ernomer As Integer = 0
            Dim ernomer10 As Integer = 0
            Dim ernomer3 As Integer = 0
            Dim ernomer4 As Integer = 0
            Dim ernomer5 As Integer = 0

            ' These counters hold the last key issued for each table. Each one is seeded from the
            ' table's largest column 0 value on first use and then increased by one for each
            ' insert.
            Dim ERnomerVseKom As Integer = 0
            Dim ERnomerVseKom10 As Integer = 0
            Dim ERnomerVseKom3 As Integer = 0
            Dim ERnomerVseKom4 As Integer = 0
            Dim ERnomerVseKom5 As Integer = 0

            ' Main pass over DataGridView10. Only rows whose column 9 tag is "2", meaning new
            ' typical projects, are processed. Each processed project pulls in its wires and its
            ' matching Опора rows, and those Опора rows pull in their _Стойка_ж_б and Каталог
            ' rows.
            For k10 = 0 To DataGridView10.RowCount - 1 'проверяем наличие надо добавить
                If DataGridView10(9, k10).Tag = "2" Then
                    ' First new project only: the current DataGridView1 state is copied into the
                    ' first RowCount slots of YnikalnieTalletor. This happens before any Проект
                    ' row is added, so the copy reflects the grid as it was before the operation.
                    If ernomer = 0 Then

                        For r = 0 To DataGridView1.RowCount - 1
                            YnikalnieTalletor(r, 0) = DataGridView1(9, r).Tag
                            YnikalnieTalletor(r, 1) = DataGridView1(0, r).Tag
                            YnikalnieTalletor(r, 2) = DataGridView1(1, r).Tag
                            YnikalnieTalletor(r, 3) = DataGridView1(1, r).Value
                        Next

                        Try
                            ' Finds the largest key in column 0 of Проект. Example: with keys 3, 7
                            ' and 5, ERnomerVseKom becomes 7, the first new project gets 8 and the
                            ' next one gets 9. Any exception ends the scan, leaving the largest
                            ' value found so far.
                            For n = 0 To Database1DataSet1.Проект.Rows.Count - 1
                                If Database1DataSet1.Проект.Rows(n).Item(0) > ERnomerVseKom Then ERnomerVseKom = Database1DataSet1.Проект.Rows(n).Item(0) 'записываем последний ukey в таблице
                            Next
                        Catch ex As Exception
                        End Try
                        ERnomerVseKom += 1 : ernomer = 1

                    Else
                        ERnomerVseKom += 1
                    End If

                    ' The new Проект row takes its key from the counter, and items 1–7 come from
                    ' DataGridView10 columns 2–8 of the same row, shifted by one position.
                    Dim newRoww As DataRow = Database1DataSet1.Проект.NewRow
                    With newRoww
                        .Item(0) = ERnomerVseKom
                        .Item(1) = DataGridView10(2, k10).Value
                        .Item(2) = DataGridView10(3, k10).Value 'заносим новий комплекс в спчиск комплексов на добавление
                        .Item(3) = DataGridView10(4, k10).Value
                        .Item(4) = DataGridView10(5, k10).Value
                        .Item(5) = DataGridView10(6, k10).Value
                        .Item(6) = DataGridView10(7, k10).Value
                        .Item(7) = DataGridView10(8, k10).Value
                    End With
                    Database1DataSet1.Проект.Rows.Add(newRoww) 'заносим новий комплекс в таблицу проектов
                    ' rERcol is incremented before it is used, so the first new project lands in
                    ' the slot just after the copied grid rows. Its status is stored as "1" and
                    ' its key is kept in column 3, which the repaint after saving matches against
                    ' DataGridView1 column 1.
                    rERcol += 1
                    YnikalnieTalletor(rERcol, 0) = "1" 'заносим новий комплекс в список уникальных проектов
                    YnikalnieTalletor(rERcol, 1) = DataGridView10(0, k10).Tag
                    YnikalnieTalletor(rERcol, 2) = DataGridView10(1, k10).Tag
                    YnikalnieTalletor(rERcol, 3) = ERnomerVseKom

                    ' The source row is marked as matching and painted black, and column 11 is
                    ' cleared. This keeps a repeated click from adding the same project again.
                    DataGridView10(9, k10).Tag = "1" : DataGridView10(9, k10).Value = My.Resources.равно : DataGridView10(2, k10).Style.ForeColor = Color.Black : DataGridView10(0, k10).Style.ForeColor = Color.Black : DataGridView10(4, k10).Style.ForeColor = Color.Black
                    DataGridView10(11, k10).Value = DBNull.Value

                    Try 'обновляем tag проводов которые присутствуют в  проекте
                        DataGridView2.CurrentCell = Nothing : DataGridView2.EndEdit()
                        ' The project's wire list has entries split by "^". The first three "#"
                        ' fields of each entry are matched against items 1, 2 and 7 of
                        ' Провода_Ункомтех, and below against DataGridView20 columns 2, 3 and 8.
                        Dim massKOMv10 As String() = DataGridView10(0, k10).Tag.ToString.Split("^")
                        ' Every existing Провода_Ункомтех row gets one more flag appended to item
                        ' 10: "^1" if the new project uses that wire, otherwise "^0". Example:
                        ' "1^0" becomes "1^0^1" for a wire the project uses. This is why the wire
                        ' table changes even when no new wire is inserted.
                        For i10 As Integer = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                            Dim provodrer As Integer = 0
                            For m10 As Integer = 0 To massKOMv10.Length - 1
                                Dim massKOMv10v As String() = massKOMv10(m10).Split("#")
                                ' The three fields are joined without separators and compared with
                                ' the joined items 1, 2 and 7. Example: the entry "A#B#C" is
                                ' compared as "ABC". An entry with fewer than three "#" fields
                                ' raises an index error, which ends the wire step for this
                                ' project.
                                If massKOMv10v(0) & massKOMv10v(1) & massKOMv10v(2) = Database1DataSet1.Провода_Ункомтех.Rows(i10).Item(1) + Database1DataSet1.Провода_Ункомтех.Rows(i10).Item(2) + Database1DataSet1.Провода_Ункомтех.Rows(i10).Item(7) Then
                                    Database1DataSet1.Провода_Ункомтех.Rows(i10).Item(10) += "^" + "1" : provodrer = 1 : Exit For
                                End If
                            Next
                            ' provodrer records whether the inner loop found a match. Exit For
                            ' ends the search at the first matching entry, so each wire row gets
                            ' exactly one flag for this project.
                            If provodrer = 0 Then Database1DataSet1.Провода_Ункомтех.Rows(i10).Item(10) += "^" + "0"
                        Next
                        ' Second wire pass: for each entry of the project's wire list, the first
                        ' DataGridView20 row with the same three key fields and status tag "2" is
                        ' inserted into Провода_Ункомтех. The Exit For after the insert stops the
                        ' search at that first row.
                        For m10 As Integer = 0 To massKOMv10.Length - 1
                            Dim massKOMv10v As String() = massKOMv10(m10).Split("#")
                            For k10v = 0 To DataGridView20.RowCount - 1
                                If massKOMv10v(0) & massKOMv10v(1) & massKOMv10v(2) = DataGridView20(2, k10v).Value + DataGridView20(3, k10v).Value + DataGridView20(8, k10v).Value And DataGridView20(29, k10v).Tag = "2" Then 'обновляем tag массива для добавления новых проводов
                                    If ComboBox22.SelectedIndex <> 0 Then ComboBox22.SelectedIndex = 0
                                    ' Key allocation here works as it does for Проект. On the
                                    ' first new wire, DataGridView2 is snapshotted before anything
                                    ' changes and the maximum key of Провода_Ункомтех is scanned.
                                    If ernomer10 = 0 Then

                                        For r = 0 To DataGridView2.RowCount - 1
                                            NeYnikalnieTalletor(r, 0) = DataGridView2(1, r).Value
                                            NeYnikalnieTalletor(r, 1) = DataGridView2(29, r).Tag
                                        Next

                                        Try
                                            For n = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                If Database1DataSet1.Провода_Ункомтех.Rows(n).Item(0) > ERnomerVseKom10 Then ERnomerVseKom10 = Database1DataSet1.Провода_Ункомтех.Rows(n).Item(0)
                                            Next
                                        Catch ex As Exception
                                        End Try

                                        ERnomerVseKom10 += 1 : ernomer10 = 1
                                    Else
                                        ERnomerVseKom10 += 1
                                    End If

                                    ' Items 6 and 9 of the new wire row are not assigned here.
                                    ' Item 10 first receives DataGridView20 column 11 as it stands
                                    ' and is then rebuilt in the block below.
                                    newRoww = Database1DataSet1.Провода_Ункомтех.NewRow 'заносим новий комплекс в таблицу проводов комплексов
                                    With newRoww
                                        .Item(0) = ERnomerVseKom10
                                        .Item(1) = DataGridView20(2, k10v).Value
                                        .Item(2) = DataGridView20(3, k10v).Value
                                        .Item(3) = DataGridView20(4, k10v).Value
                                        .Item(4) = DataGridView20(5, k10v).Value
                                        .Item(5) = DataGridView20(6, k10v).Value
                                        .Item(7) = DataGridView20(8, k10v).Value
                                        .Item(8) = DataGridView20(9, k10v).Value
                                        .Item(10) = DataGridView20(11, k10v).Value

                                        Try 'обновляем tag проводов которые присутствуют в  проекте
                                            ' Item 10 is rebuilt so that the flags follow
                                            ' DataGridView1 row order rather than DataGridView10
                                            ' row order. massprov holds one flag per
                                            ' DataGridView10 row. Example: DataGridView1 lists P1,
                                            ' P2, P3, DataGridView10 holds P2 at row 0 and P1 at
                                            ' row 1, and massprov is "1^0". The result is "0^1^0",
                                            ' with "0" for P3 because it has no counterpart.
                                            Dim massprov() As String = DataGridView20(11, k10v).Value.ToString.Split("^")
                                            Dim kolvoProvodov As String = ""
                                            For prr As Integer = 0 To DataGridView1.RowCount - 1
                                                Dim colxKT As Integer = 0
                                                For kkv As Integer = 0 To DataGridView10.RowCount - 1
                                                    ' A DataGridView1 row is paired with the first
                                                    ' DataGridView10 row that has the same column 2
                                                    ' value. The flag at that DataGridView10 index is
                                                    ' copied into kolvoProvodov.
                                                    If DataGridView10(2, kkv).Value = DataGridView1(2, prr).Value Then
                                                        colxKT = 1 'проверяем существует ли коплекс с таким типовым проектом
                                                        If kolvoProvodov = "" Then
                                                            kolvoProvodov = massprov(kkv) 'обновляем количество проводов
                                                        Else
                                                            kolvoProvodov += "^" + massprov(kkv)
                                                        End If
                                                        Try 'обновляем tag проводки в массиве
                                                            ' This branch only applies when the new wire is
                                                            ' flagged "1" for the paired project and the row is
                                                            ' not the last DataGridView1 row. In that case the
                                                            ' stored wire list of the DataGridView1 row may need
                                                            ' the new wire key added to it.
                                                            If massprov(kkv) = "1" And Not prr = DataGridView1.RowCount - 1 Then
                                                                ' This checks whether the DataGridView10 wire list
                                                                ' equals the DataGridView1 list once the new key is
                                                                ' removed, whether the key was written as "^key" or
                                                                ' as "key^". Example: with the list "X#Y#Z^A#B#C"
                                                                ' and the new key "A#B#C", removal gives "X#Y#Z",
                                                                ' which matches a DataGridView1 tag of "X#Y#Z". The
                                                                ' DataGridView1 tag then takes the full list.
                                                                If DataGridView10(0, kkv).Tag.ToString.Replace("^" + DataGridView20(2, k10v).Value + "#" + DataGridView20(3, k10v).Value + "#" + DataGridView20(8, k10v).Value, "") = DataGridView1(0, prr).Tag Or DataGridView10(0, kkv).Tag.ToString.Replace(DataGridView20(2, k10v).Value + "#" + DataGridView20(3, k10v).Value + "#" + DataGridView20(8, k10v).Value + "^", "") = DataGridView1(0, prr).Tag Then
                                                                    DataGridView1(0, prr).Tag = DataGridView10(0, kkv).Tag 'обновляем таг в гриде к1
                                                                    Try 'обновляем цвет при совпадении количества, описания, производителя, симв.сопрол
                                                                        ' The row matches only when both tags and columns 3,
                                                                        ' 4 and 5 are all equal. The result also goes into
                                                                        ' YnikalnieTalletor, because the pass after saving
                                                                        ' Проект repaints DataGridView1 from that array, not
                                                                        ' from the grid.
                                                                        If DataGridView10(0, kkv).Tag = DataGridView1(0, prr).Tag And DataGridView10(1, kkv).Tag = DataGridView1(1, prr).Tag And DataGridView10(3, kkv).Value = DataGridView1(3, prr).Value And DataGridView10(4, kkv).Value = DataGridView1(4, prr).Value And DataGridView10(5, kkv).Value = DataGridView1(5, prr).Value Then
                                                                            DataGridView1(9, prr).Tag = "1" : DataGridView1(9, prr).Tag = "1" : DataGridView1(9, prr).Value = My.Resources.равно : DataGridView1(9, prr).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!" : DataGridView1(2, prr).Style.ForeColor = Color.Black : DataGridView1(0, prr).Style.ForeColor = Color.Black : DataGridView1(4, prr).Style.ForeColor = Color.Black
                                                                            YnikalnieTalletor(prr, 0) = "1" : YnikalnieTalletor(prr, 1) = DataGridView10(0, kkv).Tag
                                                                            DataGridView10(9, kkv).Tag = "1" : DataGridView10(9, kkv).Value = My.Resources.равно : DataGridView10(9, kkv).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!" : DataGridView10(11, kkv).Value = DBNull.Value : DataGridView10(11, kkv).ToolTipText = "" : DataGridView10(2, kkv).Style.ForeColor = Color.Black : DataGridView10(0, kkv).Style.ForeColor = Color.Black : DataGridView10(4, kkv).Style.ForeColor = Color.Black
                                                                        Else
                                                                            DataGridView1(9, prr).Tag = "0" : DataGridView1(9, prr).Value = My.Resources.Неравно : DataGridView1(9, prr).ToolTipText = "Проекты НЕ соответствуют!!!" : DataGridView1(2, prr).Style.ForeColor = Color.Red : DataGridView1(0, prr).Style.ForeColor = Color.Red : DataGridView1(4, prr).Style.ForeColor = Color.Red
                                                                            YnikalnieTalletor(prr, 0) = "0" : YnikalnieTalletor(prr, 1) = DataGridView10(0, kkv).Tag
                                                                            DataGridView10(9, kkv).Tag = "0" : DataGridView10(9, kkv).Value = My.Resources.Неравно : DataGridView10(9, kkv).ToolTipText = "Проекты НЕ соответствуют!!!" : DataGridView10(2, kkv).Style.ForeColor = Color.Red : DataGridView10(0, kkv).Style.ForeColor = Color.Red : DataGridView10(4, kkv).Style.ForeColor = Color.Red
                                                                        End If
                                                                    Catch ex As Exception : End Try
                                                                Else
                                                                    ' When the lists do not differ by exactly the new
                                                                    ' key, the key is appended to the DataGridView1 wire
                                                                    ' list, or becomes the whole list if the list is
                                                                    ' empty. The result is mirrored into
                                                                    ' YnikalnieTalletor so that the repaint after saving
                                                                    ' keeps it.
                                                                    If DataGridView1(0, prr).Tag = "" Then 'обновляем tag проводки в массиве
                                                                        DataGridView1(0, prr).Tag = DataGridView20(2, k10v).Value + "#" + DataGridView20(3, k10v).Value + "#" + DataGridView20(8, k10v).Value
                                                                        YnikalnieTalletor(prr, 1) = DataGridView1(0, prr).Tag
                                                                    Else
                                                                        DataGridView1(0, prr).Tag += "^" + DataGridView20(2, k10v).Value + "#" + DataGridView20(3, k10v).Value + "#" + DataGridView20(8, k10v).Value
                                                                        YnikalnieTalletor(prr, 1) = DataGridView1(0, prr).Tag
                                                                    End If
                                                                End If
                                                            End If
                                                        Catch ex As Exception : End Try
                                                        ' Stops at the first DataGridView10 row with the
                                                        ' same column 2 value, so each DataGridView1 row
                                                        ' contributes exactly one flag to kolvoProvodov.
                                                        Exit For
                                                    End If
                                                Next
                                                ' If no DataGridView10 row is paired, a "0" flag is
                                                ' appended for this project, so that the flag count
                                                ' still equals the DataGridView1 row count.
                                                If colxKT = 0 Then 'проверяем существует ли коплекс с таким типовым проектом
                                                    If kolvoProvodov = "" Then
                                                        kolvoProvodov = "0"
                                                    Else
                                                        kolvoProvodov += "^0"
                                                    End If
                                                End If
                                            Next
                                            ' The rebuilt list replaces item 10 only if the whole
                                            ' block completed. An exception inside it leaves the
                                            ' raw DataGridView20 column 11 value in place.
                                            .Item(10) = kolvoProvodov 'обновляем количество проводов
                                        Catch ex As Exception : End Try

                                        ' Items 11–27 are copied from DataGridView20 columns
                                        ' 12–28, the same shift of one seen in items 1–5.
                                        .Item(11) = DataGridView20(12, k10v).Value
                                        .Item(12) = DataGridView20(13, k10v).Value
                                        .Item(13) = DataGridView20(14, k10v).Value
                                        .Item(14) = DataGridView20(15, k10v).Value
                                        .Item(15) = DataGridView20(16, k10v).Value
                                        .Item(16) = DataGridView20(17, k10v).Value
                                        .Item(17) = DataGridView20(18, k10v).Value
                                        .Item(18) = DataGridView20(19, k10v).Value
                                        .Item(19) = DataGridView20(20, k10v).Value
                                        .Item(20) = DataGridView20(21, k10v).Value
                                        .Item(21) = DataGridView20(22, k10v).Value
                                        .Item(22) = DataGridView20(23, k10v).Value
                                        .Item(23) = DataGridView20(24, k10v).Value
                                        .Item(24) = DataGridView20(25, k10v).Value
                                        .Item(25) = DataGridView20(26, k10v).Value
                                        .Item(26) = DataGridView20(27, k10v).Value
                                        .Item(27) = DataGridView20(28, k10v).Value
                                    End With
                                    Database1DataSet1.Провода_Ункомтех.Rows.Add(newRoww)
                                    ' The source wire row is switched to "1" and column 31 is
                                    ' cleared, so that later projects that list the same wire do
                                    ' not insert it a second time.
                                    DataGridView20(29, k10v).Tag = "1" : DataGridView20(29, k10v).Value = My.Resources.равно : DataGridView20(29, k10v).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!" : DataGridView20(31, k10v).Value = DBNull.Value
                                    DataGridView20(2, k10v).Style.ForeColor = Color.Black : DataGridView20(0, k10v).Style.ForeColor = Color.Black : DataGridView20(3, k10v).Style.ForeColor = Color.Black : DataGridView20(8, k10v).Style.ForeColor = Color.Black
                                    Exit For
                                End If
                            Next
                        Next
                    Catch ex As Exception : End Try
                    ' Opора step: each DataGridView30 row whose column 12 equals this project's
                    ' column 2 value and whose status tag is "2" becomes a new Опора row. Its
                    ' _Стойка_ж_б and Каталог references are processed while the row is being
                    ' filled.
                    Try 'обновляем tag Опор которые присутствуют в  проекте
                        For k10v3 = 0 To DataGridView30.RowCount - 1
                            If DataGridView10(2, k10).Value = DataGridView30(12, k10v3).Value And DataGridView30(27, k10v3).Tag = "2" Then 'обновляем tag массива для добавления новых опор
                                If ComboBox23.SelectedIndex <> 0 Then ComboBox23.SelectedIndex = 0
                                ' This uses the same first-use pattern as the other tables:
                                ' DataGridView3 is snapshotted and the Опора maximum key is
                                ' scanned once, and each later insert takes the next number.
                                If ernomer3 = 0 Then

                                    For r = 0 To DataGridView3.RowCount - 1
                                        NeYnikalnieTalletor3(r, 0) = DataGridView3(1, r).Value
                                        NeYnikalnieTalletor3(r, 1) = DataGridView3(27, r).Tag
                                    Next

                                    Try
                                        For n = 0 To Database1DataSet1.Опора.Rows.Count - 1
                                            If Database1DataSet1.Опора.Rows(n).Item(0) > ERnomerVseKom3 Then ERnomerVseKom3 = Database1DataSet1.Опора.Rows(n).Item(0)
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    ERnomerVseKom3 += 1 : ernomer3 = 1
                                Else
                                    ERnomerVseKom3 += 1
                                End If
                                newRoww = Database1DataSet1.Опора.NewRow
                                With newRoww
                                    .Item(0) = ERnomerVseKom3
                                    .Item(1) = DataGridView30(2, k10v3).Value
                                    .Item(2) = DataGridView30(3, k10v3).Value
                                    .Item(3) = DataGridView30(4, k10v3).Value
                                    .Item(4) = DataGridView30(5, k10v3).Value

                                    ' DataGridView30 column 5 is a "^"-separated list. Each entry
                                    ' is looked for in DataGridView40 as column 2 and column 12
                                    ' joined by "*". Each entry that matches a row still tagged
                                    ' "2" inserts one _Стойка_ж_б row.
                                    Try 'обновляем проводку в опоре
                                        DataGridView4.CurrentCell = Nothing
                                        Dim massProvod As String() = DataGridView30(5, k10v3).Value.ToString.Split("^")
                                        DataGridView4.EndEdit()
                                        For p As Integer = 0 To massProvod.Length - 1
                                            For k10v4 = 0 To DataGridView40.RowCount - 1
                                                ' Example: DataGridView40 column 2 holding "S1" and
                                                ' column 12 holding "10" form the key "S1*10", which
                                                ' must equal the list entry exactly.
                                                If massProvod(p) = DataGridView40(2, k10v4).Value + "*" + DataGridView40(12, k10v4).Value And DataGridView40(14, k10v4).Tag = "2" Then
                                                    If ComboBox24.SelectedIndex <> 0 Then ComboBox24.SelectedIndex = 0
                                                    ' The _Стойка_ж_б counters are set up on the first
                                                    ' new row only. DataGridView4 is snapshotted before
                                                    ' the first insert, in the same way as the other
                                                    ' tables.
                                                    If ernomer4 = 0 Then

                                                        For r = 0 To DataGridView4.RowCount - 1
                                                            NeYnikalnieTalletor4(r, 0) = DataGridView4(1, r).Value
                                                            NeYnikalnieTalletor4(r, 1) = DataGridView4(14, r).Tag
                                                        Next

                                                        Try
                                                            For n = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                                                If Database1DataSet1._Стойка_ж_б.Rows(n).Item(0) > ERnomerVseKom4 Then ERnomerVseKom4 = Database1DataSet1._Стойка_ж_б.Rows(n).Item(0)
                                                            Next
                                                        Catch ex As Exception
                                                        End Try

                                                        ERnomerVseKom4 += 1 : ernomer4 = 1
                                                    Else
                                                        ERnomerVseKom4 += 1
                                                    End If
                                                    ' Item 9 of the _Стойка_ж_б row is not assigned.
                                                    ' Items 10–12 come from DataGridView40 columns
                                                    ' 11–13.
                                                    Dim NewRow As DataRow = Database1DataSet1._Стойка_ж_б.NewRow
                                                    With NewRow
                                                        .Item(0) = ERnomerVseKom4
                                                        .Item(1) = DataGridView40(2, k10v4).Value
                                                        .Item(2) = DataGridView40(3, k10v4).Value
                                                        .Item(3) = DataGridView40(4, k10v4).Value
                                                        .Item(4) = DataGridView40(5, k10v4).Value
                                                        .Item(5) = DataGridView40(6, k10v4).Value
                                                        .Item(6) = DataGridView40(7, k10v4).Value
                                                        .Item(7) = DataGridView40(8, k10v4).Value
                                                        .Item(8) = DataGridView40(9, k10v4).Value
                                                        .Item(10) = DataGridView40(11, k10v4).Value
                                                        .Item(11) = DataGridView40(12, k10v4).Value
                                                        .Item(12) = DataGridView40(13, k10v4).Value
                                                    End With
                                                    Database1DataSet1._Стойка_ж_б.Rows.Add(NewRow)
                                                    DataGridView40(14, k10v4).Tag = "1" : DataGridView40(14, k10v4).Value = My.Resources.равно : DataGridView40(14, k10v4).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!" : DataGridView40(16, k10v4).Value = DBNull.Value
                                                    DataGridView40(2, k10v4).Style.ForeColor = Color.Black : DataGridView40(0, k10v4).Style.ForeColor = Color.Black : DataGridView40(12, k10v4).Style.ForeColor = Color.Black

                                                    ' Only the first matching DataGridView40 row is used
                                                    ' for each list entry. Once marked "1", that row no
                                                    ' longer matches later entries or later Опора rows.
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception : End Try
                                    ' Items 5–12 of the Опора row are copied between the two
                                    ' nested steps. Item 10 is skipped, and item 11 takes
                                    ' DataGridView30 column 12, the column used to match the
                                    ' project.
                                    .Item(5) = DataGridView30(6, k10v3).Value
                                    .Item(6) = DataGridView30(7, k10v3).Value
                                    .Item(7) = DataGridView30(8, k10v3).Value
                                    .Item(8) = DataGridView30(9, k10v3).Value
                                    .Item(9) = DataGridView30(10, k10v3).Value
                                    .Item(11) = DataGridView30(12, k10v3).Value
                                    .Item(12) = DataGridView30(13, k10v3).Value

                                    ' First Каталог step, over DataGridView30 column 13. Each "^"
                                    ' entry is split on "*" into groups of three fields, and the
                                    ' first field of each group is the key. Example:
                                    ' "N1*a*b*N2*c*d" has 6 fields, so kachs runs 0 and 1 and the
                                    ' keys are the fields at indexes 0 and 3, "N1" and "N2".
                                    Try 'обновляем арматуру в опоре !!!
                                        DataGridView5.CurrentCell = Nothing
                                        Dim massfur() As String = DataGridView30(13, k10v3).Value.ToString.Split("^")
                                        DataGridView5.EndEdit()
                                        For ach As Integer = 0 To massfur.Length - 1
                                            Dim massAPM() As String = massfur(ach).Split("*")
                                            ' kachs is a Double, so a field count that is not a
                                            ' multiple of three still works. With 4 fields the
                                            ' bound is 4/3 − 1 ≈ 0.33, so only kachs = 0 runs. An
                                            ' empty entry gives one field and a negative bound, so
                                            ' the loop does not run.
                                            For kachs As Double = 0 To massAPM.Length / 3 - 1
                                                For kach = 0 To DataGridView50.RowCount - 1
                                                    ' The Каталог key is DataGridView50 column 2 and
                                                    ' column 11 joined by a space. Only rows still
                                                    ' tagged "2" are inserted.
                                                    If massAPM(kachs * 3) = DataGridView50(2, kach).Value + " " + DataGridView50(11, kach).Value And DataGridView50(24, kach).Tag = "2" Then
                                                        If ComboBox21.SelectedIndex <> 0 Then ComboBox21.SelectedIndex = 0
                                                        ' ernomer5 and ERnomerVseKom5 are shared by both
                                                        ' Каталог steps, so keys keep counting up across
                                                        ' both passes and across all Опора rows.
                                                        If ernomer5 = 0 Then

                                                            For r = 0 To DataGridView5.RowCount - 1
                                                                NeYnikalnieTalletor5(r, 0) = DataGridView5(1, r).Value
                                                                NeYnikalnieTalletor5(r, 1) = DataGridView5(24, r).Tag
                                                            Next

                                                            Try
                                                                For n = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                                    If Database1DataSet1.Каталог.Rows(n).Item(0) > ERnomerVseKom5 Then ERnomerVseKom5 = Database1DataSet1.Каталог.Rows(n).Item(0)
                                                                Next
                                                            Catch ex As Exception
                                                            End Try

                                                            ERnomerVseKom5 += 1 : ernomer5 = 1
                                                        Else
                                                            ERnomerVseKom5 += 1
                                                        End If
                                                        ' Item 7 of the Каталог row is not assigned. Items
                                                        ' 8–22 come from DataGridView50 columns 9–23.
                                                        Dim NewRow As DataRow = Database1DataSet1.Каталог.NewRow
                                                        With NewRow
                                                            .Item(0) = ERnomerVseKom5
                                                            .Item(1) = DataGridView50(2, kach).Value
                                                            .Item(2) = DataGridView50(3, kach).Value
                                                            .Item(3) = DataGridView50(4, kach).Value
                                                            .Item(4) = DataGridView50(5, kach).Value
                                                            .Item(5) = DataGridView50(6, kach).Value
                                                            .Item(6) = DataGridView50(7, kach).Value
                                                            .Item(8) = DataGridView50(9, kach).Value
                                                            .Item(9) = DataGridView50(10, kach).Value
                                                            .Item(10) = DataGridView50(11, kach).Value
                                                            .Item(11) = DataGridView50(12, kach).Value
                                                            .Item(12) = DataGridView50(13, kach).Value
                                                            .Item(13) = DataGridView50(14, kach).Value
                                                            .Item(14) = DataGridView50(15, kach).Value
                                                            .Item(15) = DataGridView50(16, kach).Value
                                                            .Item(16) = DataGridView50(17, kach).Value
                                                            .Item(17) = DataGridView50(18, kach).Value
                                                            .Item(18) = DataGridView50(19, kach).Value
                                                            .Item(19) = DataGridView50(20, kach).Value
                                                            .Item(20) = DataGridView50(21, kach).Value
                                                            .Item(21) = DataGridView50(22, kach).Value
                                                            .Item(22) = DataGridView50(23, kach).Value
                                                        End With
                                                        Database1DataSet1.Каталог.Rows.Add(NewRow)
                                                        DataGridView50(24, kach).Tag = "1"
                                                        DataGridView50(24, kach).Value = My.Resources.равно
                                                        DataGridView50(24, kach).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                        DataGridView50(2, kach).Style.ForeColor = Color.Black : DataGridView50(3, kach).Style.ForeColor = Color.Black : DataGridView50(0, kach).Style.ForeColor = Color.Black : DataGridView50(11, kach).Style.ForeColor = Color.Black
                                                        DataGridView50(26, kach).Value = DBNull.Value : Exit For
                                                    End If
                                                Next
                                            Next
                                        Next
                                    Catch ex As Exception : End Try

                                    ' A missing column 14 value is stored as an empty string in
                                    ' the grid before being copied into item 13.
                                    If DataGridView30(14, k10v3).Value = Nothing Then DataGridView30(14, k10v3).Value = ""
                                    .Item(13) = DataGridView30(14, k10v3).Value
                                    .Item(14) = DataGridView30(15, k10v3).Value
                                    .Item(15) = DataGridView30(16, k10v3).Value
                                    .Item(16) = DataGridView30(17, k10v3).Value

                                    ' Second Каталог step, over DataGridView30 column 17. Here
                                    ' each "*" entry starts with one leading field before its
                                    ' groups of three, so the key is at index kachs*3 + 1.
                                    ' Example: "X*N1*a*b" has 4 fields, the bound is 3/3 − 1 = 0,
                                    ' and only "N1" at index 1 is looked up.
                                    Try 'обновляем арматуру в опоре !!!
                                        Dim massfur() As String = DataGridView30(17, k10v3).Value.ToString.Split("^")
                                        For ach As Integer = 0 To massfur.Length - 1
                                            Dim massAPM() As String = massfur(ach).Split("*")
                                            For kachs As Double = 0 To (massAPM.Length - 1) / 3 - 1
                                                For kach = 0 To DataGridView50.RowCount - 1
                                                    If massAPM(kachs * 3 + 1) = DataGridView50(2, kach).Value + " " + DataGridView50(11, kach).Value And DataGridView50(24, kach).Tag = "2" Then
                                                        If ComboBox21.SelectedIndex <> 0 Then ComboBox21.SelectedIndex = 0
                                                        If ernomer5 = 0 Then

                                                            For r = 0 To DataGridView5.RowCount - 1
                                                                NeYnikalnieTalletor5(r, 0) = DataGridView5(1, r).Value
                                                                NeYnikalnieTalletor5(r, 1) = DataGridView5(24, r).Tag
                                                            Next

                                                            Try
                                                                For n = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                                    If Database1DataSet1.Каталог.Rows(n).Item(0) > ERnomerVseKom5 Then ERnomerVseKom5 = Database1DataSet1.Каталог.Rows(n).Item(0)
                                                                Next
                                                            Catch ex As Exception
                                                            End Try

                                                            ERnomerVseKom5 += 1 : ernomer5 = 1
                                                        Else
                                                            ERnomerVseKom5 += 1
                                                        End If
                                                        Dim NewRow As DataRow = Database1DataSet1.Каталог.NewRow
                                                        With NewRow
                                                            .Item(0) = ERnomerVseKom5
                                                            .Item(1) = DataGridView50(2, kach).Value
                                                            .Item(2) = DataGridView50(3, kach).Value
                                                            .Item(3) = DataGridView50(4, kach).Value
                                                            .Item(4) = DataGridView50(5, kach).Value
                                                            .Item(5) = DataGridView50(6, kach).Value
                                                            .Item(6) = DataGridView50(7, kach).Value
                                                            .Item(8) = DataGridView50(9, kach).Value
                                                            .Item(9) = DataGridView50(10, kach).Value
                                                            .Item(10) = DataGridView50(11, kach).Value
                                                            .Item(11) = DataGridView50(12, kach).Value
                                                            .Item(12) = DataGridView50(13, kach).Value
                                                            .Item(13) = DataGridView50(14, kach).Value
                                                            .Item(14) = DataGridView50(15, kach).Value
                                                            .Item(15) = DataGridView50(16, kach).Value
                                                            .Item(16) = DataGridView50(17, kach).Value
                                                            .Item(17) = DataGridView50(18, kach).Value
                                                            .Item(18) = DataGridView50(19, kach).Value
                                                            .Item(19) = DataGridView50(20, kach).Value
                                                            .Item(20) = DataGridView50(21, kach).Value
                                                            .Item(21) = DataGridView50(22, kach).Value
                                                            .Item(22) = DataGridView50(23, kach).Value
                                                        End With
                                                        Database1DataSet1.Каталог.Rows.Add(NewRow)
                                                        DataGridView50(24, kach).Tag = "1" : DataGridView50(24, kach).Value = My.Resources.равно : DataGridView50(24, kach).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                        DataGridView50(2, kach).Style.ForeColor = Color.Black : DataGridView50(3, kach).Style.ForeColor = Color.Black : DataGridView50(0, kach).Style.ForeColor = Color.Black : DataGridView50(11, kach).Style.ForeColor = Color.Black
                                                        DataGridView50(26, kach).Value = DBNull.Value : Exit For
                                                    End If
                                                Next kach
                                            Next kachs
                                        Next ach
                                    Catch ex As Exception : End Try

                                    .Item(17) = DataGridView30(18, k10v3).Value
                                    .Item(18) = DataGridView30(19, k10v3).Value
                                    .Item(19) = DataGridView30(20, k10v3).Value
                                    .Item(20) = DataGridView30(21, k10v3).Value
                                    .Item(21) = DataGridView30(22, k10v3).Value
                                    ' Item 22 falls back to an empty string when DataGridView30
                                    ' column 23 is empty. Items 23–25 are always written as empty
                                    ' strings for new Опора rows.
                                    If DataGridView30(23, k10v3).Value <> Nothing Then .Item(22) = DataGridView30(23, k10v3).Value Else .Item(22) = ""
                                    .Item(23) = ""
                                    .Item(24) = ""
                                    .Item(25) = ""
                                End With
                                ' The Опора row is added only after both nested steps. Its source
                                ' row is then marked "1" and column 29 is cleared.
                                Database1DataSet1.Опора.Rows.Add(newRoww)
                                DataGridView30(27, k10v3).Tag = "1" : DataGridView30(27, k10v3).Value = My.Resources.равно : DataGridView30(27, k10v3).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!" : DataGridView30(29, k10v3).Value = DBNull.Value
                                DataGridView30(2, k10v3).Style.ForeColor = Color.Black : DataGridView30(0, k10v3).Style.ForeColor = Color.Black : DataGridView30(3, k10v3).Style.ForeColor = Color.Black : DataGridView30(12, k10v3).Style.ForeColor = Color.Black
                            End If
                        Next k10v3
                    Catch ex As Exception : End Try
                End If
            Next

            ' Проект is written back and its changes accepted only if at least one project was
            ' inserted. DataGridView1 is then renumbered from 1 in column 0 and its tags and
            ' colours are restored from YnikalnieTalletor.
            If ernomer = 1 Then
                DataGridView1.Update()

                ПроектTableAdapter1.Update(Database1DataSet1.Проект)  'стартуем вазу комплекса с новим проектом
                Database1DataSet1.Проект.AcceptChanges()
                Try
                    For k10 = 0 To DataGridView1.RowCount - 1
                        DataGridView1(0, k10).Value = CStr(k10 + 1)
                        For r = 0 To rERcol
                            ' Rows are matched by key, meaning DataGridView1 column 1 against
                            ' array column 3, rather than by position. The loop runs up to rERcol,
                            ' so the added projects are included.
                            If DataGridView1(1, k10).Value = YnikalnieTalletor(r, 3) Then
                                DataGridView1(9, k10).Tag = YnikalnieTalletor(r, 0)
                                DataGridView1(0, k10).Tag = YnikalnieTalletor(r, 1)
                                DataGridView1(1, k10).Tag = YnikalnieTalletor(r, 2)
                                If YnikalnieTalletor(r, 0) = "0" Then DataGridView1(9, k10).Value = My.Resources.Неравно : DataGridView1(9, k10).ToolTipText = "Проекты НЕ соответствуют!!!" : DataGridView1(2, k10).Style.ForeColor = Color.Red : DataGridView1(0, k10).Style.ForeColor = Color.Red : DataGridView1(4, k10).Style.ForeColor = Color.Red
                                If YnikalnieTalletor(r, 0) = "1" Then DataGridView1(9, k10).Value = My.Resources.равно : DataGridView1(9, k10).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!" : DataGridView1(2, k10).Style.ForeColor = Color.Black : DataGridView1(0, k10).Style.ForeColor = Color.Black : DataGridView1(4, k10).Style.ForeColor = Color.Black
                                If YnikalnieTalletor(r, 0) = "2" Then DataGridView1(9, k10).Value = My.Resources.Плюс : DataGridView1(9, k10).ToolTipText = "Новый типовой проект!!!" : DataGridView1(2, k10).Style.ForeColor = Color.Red : DataGridView1(0, k10).Style.ForeColor = Color.Red : DataGridView1(4, k10).Style.ForeColor = Color.Red
                                Exit For
                            End If
                        Next
                    Next
                    ' Any DataGridView1 row that no array entry restored ends up with an empty
                    ' status tag. Such a row is set to "1" with the равно icon and black text.
                    For k10 = 0 To DataGridView1.RowCount - 1
                        If DataGridView1(9, k10).Tag = "" Or DataGridView1(9, k10).Tag = Nothing Then
                            DataGridView1(9, k10).Tag = "1"
                            DataGridView1(9, k10).Value = My.Resources.равно
                            DataGridView1(9, k10).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                            DataGridView1(2, k10).Style.ForeColor = Color.Black
                            DataGridView1(0, k10).Style.ForeColor = Color.Black
                            DataGridView1(4, k10).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception : End Try

            End If

            ' Провода_Ункомтех is saved when a wire was inserted or when any project was added.
            ' Adding a project appends a flag to item 10 of every existing wire row, so the table
            ' has changes even without new wires. This block has no inner Try, so an exception
            ' here skips all later saves.
            If ernomer10 = 1 Or ernomer = 1 Then
                DataGridView2.Update()

                Провода_УнкомтехTableAdapter.Update(Database1DataSet1.Провода_Ункомтех)  ' стартуем базу проводов с новими проводами
                Database1DataSet1.Провода_Ункомтех.AcceptChanges()

                For k10 = 0 To DataGridView2.RowCount - 1
                    DataGridView2(0, k10).Value = CStr(k10 + 1)
                    For r = 0 To rERcol10
                        ' DataGridView2 rows are matched to the snapshot by column 1. If only
                        ' projects were added, the snapshot was never filled and nothing matches
                        ' here, so the fallback loop below decides the icons.
                        If DataGridView2(1, k10).Value = NeYnikalnieTalletor(r, 0) Then
                            DataGridView2(29, k10).Tag = NeYnikalnieTalletor(r, 1)
                            If NeYnikalnieTalletor(r, 1) = "0" Then DataGridView2(29, k10).Value = My.Resources.Неравно : DataGridView2(29, k10).ToolTipText = "Провода НЕ соответствуют!!!" : DataGridView2(2, k10).Style.ForeColor = Color.Red : DataGridView2(0, k10).Style.ForeColor = Color.Red : DataGridView2(3, k10).Style.ForeColor = Color.Red : DataGridView2(8, k10).Style.ForeColor = Color.Red
                            If NeYnikalnieTalletor(r, 1) = "1" Then DataGridView2(29, k10).Value = My.Resources.равно : DataGridView2(29, k10).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!" : DataGridView2(2, k10).Style.ForeColor = Color.Black : DataGridView2(0, k10).Style.ForeColor = Color.Black : DataGridView2(3, k10).Style.ForeColor = Color.Black : DataGridView2(8, k10).Style.ForeColor = Color.Black
                            If NeYnikalnieTalletor(r, 1) = "2" Then DataGridView2(29, k10).Value = My.Resources.Плюс : DataGridView2(29, k10).ToolTipText = "Новый провод!!!" : DataGridView2(2, k10).Style.ForeColor = Color.Red : DataGridView2(0, k10).Style.ForeColor = Color.Red : DataGridView2(3, k10).Style.ForeColor = Color.Red : DataGridView2(8, k10).Style.ForeColor = Color.Red
                            Exit For
                        End If
                    Next
                Next
                For k10 = 0 To DataGridView2.RowCount - 1
                    If DataGridView2(29, k10).Tag = "" Or DataGridView2(29, k10).Tag = Nothing Then
                        DataGridView2(29, k10).Tag = "1"
                        DataGridView2(29, k10).Value = My.Resources.равно
                        DataGridView2(29, k10).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                        DataGridView2(2, k10).Style.ForeColor = Color.Black
                        DataGridView2(0, k10).Style.ForeColor = Color.Black
                        DataGridView2(3, k10).Style.ForeColor = Color.Black
                        DataGridView2(8, k10).Style.ForeColor = Color.Black

                    End If
                Next
            End If

            ' Опора is saved and DataGridView3 repainted only if an Опора row was inserted. Status
            ' "2" still shows the Плюс icon for items that were not inserted in this run.
            If ernomer3 = 1 Then
                DataGridView3.Update()

                ОпораTableAdapter.Update(Database1DataSet1.Опора)  ' стартуем базу опор с новими опорами
                Database1DataSet1.Опора.AcceptChanges()
                Try
                    For k10 = 0 To DataGridView3.RowCount - 1
                        DataGridView3(0, k10).Value = CStr(k10 + 1)
                        For r = 0 To rERcol3
                            If DataGridView3(1, k10).Value = NeYnikalnieTalletor3(r, 0) Then
                                DataGridView3(27, k10).Tag = NeYnikalnieTalletor3(r, 1)
                                If NeYnikalnieTalletor3(r, 1) = "0" Then DataGridView3(27, k10).Value = My.Resources.Неравно : DataGridView3(27, k10).ToolTipText = "Опоры НЕ соответствуют!!!" : DataGridView3(2, k10).Style.ForeColor = Color.Red : DataGridView3(0, k10).Style.ForeColor = Color.Red : DataGridView3(3, k10).Style.ForeColor = Color.Red : DataGridView3(12, k10).Style.ForeColor = Color.Red
                                If NeYnikalnieTalletor3(r, 1) = "1" Then DataGridView3(27, k10).Value = My.Resources.равно : DataGridView3(27, k10).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!" : DataGridView3(2, k10).Style.ForeColor = Color.Black : DataGridView3(0, k10).Style.ForeColor = Color.Black : DataGridView3(3, k10).Style.ForeColor = Color.Black : DataGridView3(12, k10).Style.ForeColor = Color.Black
                                If NeYnikalnieTalletor3(r, 1) = "2" Then DataGridView3(27, k10).ToolTipText = "Новая опора!!!" : DataGridView3(2, k10).Style.ForeColor = Color.Red : DataGridView3(0, k10).Style.ForeColor = Color.Red : DataGridView3(3, k10).Style.ForeColor = Color.Red : DataGridView3(12, k10).Style.ForeColor = Color.Red : DataGridView3(27, k10).Value = My.Resources.Плюс
                                Exit For
                            End If
                        Next
                    Next
                    For k10 = 0 To DataGridView3.RowCount - 1
                        If DataGridView3(27, k10).Tag = "" Or DataGridView3(27, k10).Tag = Nothing Then
                            DataGridView3(27, k10).Tag = "1"
                            DataGridView3(27, k10).Value = My.Resources.равно
                            DataGridView3(27, k10).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                            DataGridView3(2, k10).Style.ForeColor = Color.Black
                            DataGridView3(0, k10).Style.ForeColor = Color.Black
                            DataGridView3(3, k10).Style.ForeColor = Color.Black
                            DataGridView3(12, k10).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception : End Try
            End If

            ' The same save-and-repaint sequence for _Стойка_ж_б and DataGridView4. Column 14
            ' holds the status tag.
            If ernomer4 = 1 Then
                DataGridView4.Update()

                Стойка_ж_бTableAdapter.Update(Database1DataSet1._Стойка_ж_б)
                Database1DataSet1._Стойка_ж_б.AcceptChanges()
                Try
                    For k10 = 0 To DataGridView4.RowCount - 1
                        DataGridView4(0, k10).Value = CStr(k10 + 1)
                        For r = 0 To rERcol4
                            If DataGridView4(1, k10).Value = NeYnikalnieTalletor4(r, 0) Then
                                DataGridView4(14, k10).Tag = NeYnikalnieTalletor4(r, 1)
                                If NeYnikalnieTalletor4(r, 1) = "0" Then DataGridView4(14, k10).Value = My.Resources.Неравно : DataGridView4(14, k10).ToolTipText = "Стойки НЕ соответствуют!!!" : DataGridView4(2, k10).Style.ForeColor = Color.Red : DataGridView4(0, k10).Style.ForeColor = Color.Red : DataGridView4(12, k10).Style.ForeColor = Color.Red
                                If NeYnikalnieTalletor4(r, 1) = "1" Then DataGridView4(14, k10).Value = My.Resources.равно : DataGridView4(14, k10).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!" : DataGridView4(2, k10).Style.ForeColor = Color.Black : DataGridView4(0, k10).Style.ForeColor = Color.Black : DataGridView4(12, k10).Style.ForeColor = Color.Black
                                If NeYnikalnieTalletor4(r, 1) = "2" Then DataGridView4(14, k10).ToolTipText = "Новая стойка!!!" : DataGridView4(2, k10).Style.ForeColor = Color.Red : DataGridView4(0, k10).Style.ForeColor = Color.Red : DataGridView4(12, k10).Style.ForeColor = Color.Red : DataGridView4(14, k10).Value = My.Resources.Плюс
                                Exit For
                            End If
                        Next
                    Next
                    For k10 = 0 To DataGridView4.RowCount - 1
                        If DataGridView4(14, k10).Tag = "" Or DataGridView4(14, k10).Tag = Nothing Then
                            DataGridView4(14, k10).Tag = "1"
                            DataGridView4(14, k10).Value = My.Resources.равно
                            DataGridView4(14, k10).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                            DataGridView4(2, k10).Style.ForeColor = Color.Black
                            DataGridView4(0, k10).Style.ForeColor = Color.Black
                            DataGridView4(12, k10).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception : End Try
            End If


            ' The same save-and-repaint sequence for Каталог and DataGridView5. Column 24 holds
            ' the status tag.
            If ernomer5 = 1 Then
                DataGridView5.Update()

                КаталогTableAdapter.Update(Database1DataSet1.Каталог)  ' стартуем базу арматуры с новой арматурой
                Database1DataSet1.Каталог.AcceptChanges()
                Try
                    For k10 = 0 To DataGridView5.RowCount - 1
                        DataGridView5(0, k10).Value = CStr(k10 + 1)
                        For r = 0 To rERcol5
                            If DataGridView5(1, k10).Value = NeYnikalnieTalletor5(r, 0) Then
                                DataGridView5(24, k10).Tag = NeYnikalnieTalletor5(r, 1)
                                If NeYnikalnieTalletor5(r, 1) = "0" Then DataGridView5(24, k10).Value = My.Resources.Неравно : DataGridView5(24, k10).ToolTipText = "Позиции НЕ соответствуют!!!" : DataGridView5(2, k10).Style.ForeColor = Color.Red : DataGridView5(3, k10).Style.ForeColor = Color.Red : DataGridView5(0, k10).Style.ForeColor = Color.Red : DataGridView5(11, k10).Style.ForeColor = Color.Red
                                If NeYnikalnieTalletor5(r, 1) = "1" Then DataGridView5(24, k10).Value = My.Resources.равно : DataGridView5(24, k10).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!" : DataGridView5(2, k10).Style.ForeColor = Color.Black : DataGridView5(3, k10).Style.ForeColor = Color.Black : DataGridView5(0, k10).Style.ForeColor = Color.Black : DataGridView5(11, k10).Style.ForeColor = Color.Black
                                If NeYnikalnieTalletor5(r, 1) = "2" Then DataGridView5(24, k10).ToolTipText = "Новая позиция арматуры!!!" : DataGridView5(2, k10).Style.ForeColor = Color.Red : DataGridView5(3, k10).Style.ForeColor = Color.Red : DataGridView5(0, k10).Style.ForeColor = Color.Red : DataGridView5(11, k10).Style.ForeColor = Color.Red : DataGridView5(24, k10).Value = My.Resources.Плюс
                                Exit For
                            End If
                        Next
                    Next
                    For k10 = 0 To DataGridView5.RowCount - 1
                        If DataGridView5(24, k10).Tag = "" Or DataGridView5(24, k10).Tag = Nothing Then
                            DataGridView5(24, k10).Tag = "1"
                            DataGridView5(24, k10).Value = My.Resources.равно
                            DataGridView5(24, k10).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                            DataGridView5(2, k10).Style.ForeColor = Color.Black
                            DataGridView5(3, k10).Style.ForeColor = Color.Black
                            DataGridView5(0, k10).Style.ForeColor = Color.Black
                            DataGridView5(11, k10).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception : End Try
            End If

            Try
                ' rng.Next(2000, 2000) and rng.Next(100, 100) both return their lower bound,
                ' because Random.Next returns minValue when both bounds are equal. Any failure in
                ' showing the toast is ignored.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Типовые проекты добавлены!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch
            End Try
            DataGridView1.ClearSelection()
            ' Selects the last DataGridView1 row and makes it current, so that the grid view moves
            ' to the end where the added projects are listed.
            DataGridView1.CurrentCell = DataGridView1(0, DataGridView1.RowCount - 1)
            DataGridView1(0, DataGridView1.RowCount - 1).Selected = True 'прорисовываем выделение строки

        Catch : End Try
        ' Restores the normal toolbar. This line is outside the outer Try, so it runs whether the
        ' operation finished, was declined or failed.
        ToolStripTextBox1.Visible = False : ToolStripLabel1.Visible = True : ToolStripButton14.Visible = True : ToolStripSplitButton1.Visible = True
    End Sub

End Class

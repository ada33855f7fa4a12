' Imports rows from the five staging grids of Первоначальная_База into its five main grids and the
' matching Первоначальная datasets, one table at a time in a fixed order: wires (DataGridView51)
' first, then DataGridView11, DataGridView31, DataGridView21 and DataGridView41. Each staging row
' is matched against its main grid by a string key built from its own columns. A match has its
' cells overwritten in place. A row with no match is added to the bound DataTable and written to
' the database at once through the matching adapter. The wire step has to run first, because the
' DataGridView11 step then rewrites or extends the "^"-separated list in each wire's DISTANCE
' column, one entry per DataGridView1 position. Five local flags record which tables were touched;
' after pending grid edits are ended, only those adapters run a final Update, and the shared IAZIK
' value picks the language of the closing message.
Partial Public Class Первоначальная_настройки
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Merges DataGridView51, 11, 31, 21 and 41 of Первоначальная_База into DataGridView5, 1, 3, 2
    ''' and 4, in that order. A row with an equal key is updated, otherwise a new row is added; then
    ''' the touched tables are saved and the user is told whether anything changed. A failure
    ''' outside the per-table blocks, such as in a final Update, ends the method with its message.
    ''' </summary>
    Public Sub BAZA(ByVal NameP As String)
        ' The final Catch shows only ex.Message. Nothing changed before the exception is rolled
        ' back, and rows inserted earlier have already been written by their per-row Update.
        Try
            ' Each of these five flags stays 0 until its table has a row updated or inserted, then
            ' becomes 1. They are never reset, so one touched row is enough to trigger that
            ' table's final Update and the success message.
            Dim izmProekt As Integer = 0
            Dim izmProvod As Integer = 0
            Dim izmOpora As Integer = 0
            Dim izmKatalog As Integer = 0
            Dim izmStoyka As Integer = 0
            ' The bar counts staging rows, not merged ones. With 10, 4, 6, 3 and 7 rows in
            ' DataGridView11, 21, 31, 41 and 51, the maximum is 30, and each loop below steps once
            ' for every row it visits, whether skipped or not. If a loop stops on an exception,
            ' its remaining rows never step and the bar ends short of full.
            ToolStripProgressBar1.Maximum = Первоначальная_База.DataGridView11.Rows.Count + Первоначальная_База.DataGridView21.Rows.Count + Первоначальная_База.DataGridView31.Rows.Count + Первоначальная_База.DataGridView41.Rows.Count + Первоначальная_База.DataGridView51.Rows.Count
            ' Reset on every call, so a second import starts from an empty bar rather than one
            ' left full by the previous run.
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' Each table is merged in its own Try. An exception in the wire merge is shown and
            ' ends the import there; in a later table it stops only the rest of that table's loop,
            ' and the tables after it are still merged.
            Try
                ' The outer index l walks the staging wires in grid order. Each one triggers a
                ' full scan of DataGridView5 below, so the work grows with the product of the two
                ' row counts.
                For l = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1
                    ' Stepping before the status filter is what keeps the bar's total equal to the
                    ' sum of row counts set as its maximum.
                    ToolStripProgressBar1.PerformStep()
                    ' Only imported wires with status "1", "2" or "3" are merged. Any other value
                    ' is skipped, but the row has already advanced the progress bar. A DBNull
                    ' status is skipped before the string comparison.
                    If IsDBNull(Первоначальная_База.DataGridView51.Item(27, l).Value) Then Continue For
                    ' VB's Or does not short-circuit, so the cell is read and compared three times
                    ' even when the first test already matches.
                    If Первоначальная_База.DataGridView51.Item(27, l).Value = "1" Or Первоначальная_База.DataGridView51.Item(27, l).Value = "3" Or Первоначальная_База.DataGridView51.Item(27, l).Value = "2" Then
                        ' it records whether a local wire with the same key exists. It is reset
                        ' for every staging row, so each row decides between update and insert on
                        ' its own.
                        Dim it As Integer = 0
                        For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            ' The key joins columns 1, 2 and 7 with single spaces, so values "A",
                            ' "B" and "C" give "A B C". IMAPOS serves only as scratch space for
                            ' the comparison that follows.
                            IMAPOS = Первоначальная_База.DataGridView5.Item(1, j).Value + " " + Первоначальная_База.DataGridView5.Item(2, j).Value + " " + Первоначальная_База.DataGridView5.Item(7, j).Value
                            ' The staging row's key is rebuilt from the same three columns on
                            ' every pass of j, so a match means all three joined values agree. The
                            ' local row is then overwritten column by column from 1 to 30, keeping
                            ' only its id in column 0.
                            If IMAPOS = Первоначальная_База.DataGridView51.Item(1, l).Value + " " + Первоначальная_База.DataGridView51.Item(2, l).Value + " " + Первоначальная_База.DataGridView51.Item(7, l).Value Then
                                Первоначальная_База.DataGridView5.Item(1, j).Value = Первоначальная_База.DataGridView51.Item(1, l).Value
                                Первоначальная_База.DataGridView5.Item(2, j).Value = Первоначальная_База.DataGridView51.Item(2, l).Value
                                Первоначальная_База.DataGridView5.Item(3, j).Value = Первоначальная_База.DataGridView51.Item(3, l).Value
                                Первоначальная_База.DataGridView5.Item(4, j).Value = Первоначальная_База.DataGridView51.Item(4, l).Value
                                Первоначальная_База.DataGridView5.Item(5, j).Value = Первоначальная_База.DataGridView51.Item(5, l).Value
                                Первоначальная_База.DataGridView5.Item(6, j).Value = Первоначальная_База.DataGridView51.Item(6, l).Value
                                Первоначальная_База.DataGridView5.Item(7, j).Value = Первоначальная_База.DataGridView51.Item(7, l).Value
                                Первоначальная_База.DataGridView5.Item(8, j).Value = Первоначальная_База.DataGridView51.Item(8, l).Value
                                Первоначальная_База.DataGridView5.Item(9, j).Value = Первоначальная_База.DataGridView51.Item(9, l).Value
                                Первоначальная_База.DataGridView5.Item(DISTANCE, j).Value = Первоначальная_База.DataGridView51.Item(DISTANCE, l).Value
                                Первоначальная_База.DataGridView5.Item(11, j).Value = Первоначальная_База.DataGridView51.Item(11, l).Value
                                Первоначальная_База.DataGridView5.Item(12, j).Value = Первоначальная_База.DataGridView51.Item(12, l).Value
                                Первоначальная_База.DataGridView5.Item(13, j).Value = Первоначальная_База.DataGridView51.Item(13, l).Value
                                Первоначальная_База.DataGridView5.Item(14, j).Value = Первоначальная_База.DataGridView51.Item(14, l).Value
                                Первоначальная_База.DataGridView5.Item(15, j).Value = Первоначальная_База.DataGridView51.Item(15, l).Value
                                Первоначальная_База.DataGridView5.Item(16, j).Value = Первоначальная_База.DataGridView51.Item(16, l).Value
                                Первоначальная_База.DataGridView5.Item(17, j).Value = Первоначальная_База.DataGridView51.Item(17, l).Value
                                Первоначальная_База.DataGridView5.Item(18, j).Value = Первоначальная_База.DataGridView51.Item(18, l).Value
                                Первоначальная_База.DataGridView5.Item(19, j).Value = Первоначальная_База.DataGridView51.Item(19, l).Value
                                Первоначальная_База.DataGridView5.Item(20, j).Value = Первоначальная_База.DataGridView51.Item(20, l).Value
                                Первоначальная_База.DataGridView5.Item(21, j).Value = Первоначальная_База.DataGridView51.Item(21, l).Value
                                Первоначальная_База.DataGridView5.Item(22, j).Value = Первоначальная_База.DataGridView51.Item(22, l).Value
                                Первоначальная_База.DataGridView5.Item(23, j).Value = Первоначальная_База.DataGridView51.Item(23, l).Value
                                Первоначальная_База.DataGridView5.Item(24, j).Value = Первоначальная_База.DataGridView51.Item(24, l).Value
                                Первоначальная_База.DataGridView5.Item(25, j).Value = Первоначальная_База.DataGridView51.Item(25, l).Value
                                Первоначальная_База.DataGridView5.Item(26, j).Value = Первоначальная_База.DataGridView51.Item(26, l).Value
                                ' Status "1" and "3" are kept as imported, but a staging "2" is
                                ' stored as "1" on an existing row. For example, staging "2" on a
                                ' matched key leaves "1" in column 27, while the same row with no
                                ' match enters as "2".
                                If Первоначальная_База.DataGridView51.Item(27, l).Value = "1" Or Первоначальная_База.DataGridView51.Item(27, l).Value = "3" Then
                                    Первоначальная_База.DataGridView5.Item(27, j).Value = Первоначальная_База.DataGridView51.Item(27, l).Value
                                Else
                                    Первоначальная_База.DataGridView5.Item(27, j).Value = "1"
                                End If
                                Первоначальная_База.DataGridView5.Item(28, j).Value = Первоначальная_База.DataGridView51.Item(28, l).Value
                                Первоначальная_База.DataGridView5.Item(29, j).Value = Первоначальная_База.DataGridView51.Item(29, l).Value
                                Первоначальная_База.DataGridView5.Item(30, j).Value = Первоначальная_База.DataGridView51.Item(30, l).Value
                                Первоначальная_База.DataGridView5.Item(31, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(32, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(33, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(34, j).Value = ""
                                ' it blocks the insert below; izmProvod marks dsПровод for the final
                                ' save and for the success message.
                                it = 1
                                izmProvod = 1
                                ' Only the first local row with an equal key is updated. Any later
                                ' duplicate of that key in DataGridView5 is left as it was.
                                Exit For
                            End If
                        Next
                        ' Reached only when the scan finished without a key match, including when
                        ' DataGridView5 has no rows at all.
                        If it = 0 Then
                            ' bs refers to the table inside dsПровод itself, so the row added
                            ' below goes straight into the dataset that the adapter saves.
                            Dim bs As DataTable = Первоначальная.dsПровод.Tables(0)
                            ' NewRow gives a detached row with the table's columns. It has no
                            ' effect on the table until Rows.Add.
                            Dim newrow As DataRow = bs.NewRow()
                            ' The new id is the id in the last grid row plus one, so 41 gives 42.
                            ' Ids stay unique only while the last row holds the largest id. On an
                            ' empty grid the first id is 1.
                            If Первоначальная_База.DataGridView5.Rows.Count = 0 Then newrow.Item(0) = 1 Else newrow.Item(0) = Первоначальная_База.DataGridView5.Item(0, Первоначальная_База.DataGridView5.Rows.Count - 1).Value + 1
                            ' Columns 1 to 30 are copied by position. This relies on the staging
                            ' grid and the dataset table listing their columns in the same order.
                            newrow.Item(1) = Первоначальная_База.DataGridView51.Item(1, l).Value
                            newrow.Item(2) = Первоначальная_База.DataGridView51.Item(2, l).Value
                            newrow.Item(3) = Первоначальная_База.DataGridView51.Item(3, l).Value
                            newrow.Item(4) = Первоначальная_База.DataGridView51.Item(4, l).Value
                            newrow.Item(5) = Первоначальная_База.DataGridView51.Item(5, l).Value
                            newrow.Item(6) = Первоначальная_База.DataGridView51.Item(6, l).Value
                            newrow.Item(7) = Первоначальная_База.DataGridView51.Item(7, l).Value
                            newrow.Item(8) = Первоначальная_База.DataGridView51.Item(8, l).Value
                            newrow.Item(9) = Первоначальная_База.DataGridView51.Item(9, l).Value
                            newrow.Item(DISTANCE) = Первоначальная_База.DataGridView51.Item(DISTANCE, l).Value
                            newrow.Item(11) = Первоначальная_База.DataGridView51.Item(11, l).Value
                            newrow.Item(12) = Первоначальная_База.DataGridView51.Item(12, l).Value
                            newrow.Item(13) = Первоначальная_База.DataGridView51.Item(13, l).Value
                            newrow.Item(14) = Первоначальная_База.DataGridView51.Item(14, l).Value
                            newrow.Item(15) = Первоначальная_База.DataGridView51.Item(15, l).Value
                            newrow.Item(16) = Первоначальная_База.DataGridView51.Item(16, l).Value
                            newrow.Item(17) = Первоначальная_База.DataGridView51.Item(17, l).Value
                            newrow.Item(18) = Первоначальная_База.DataGridView51.Item(18, l).Value
                            newrow.Item(19) = Первоначальная_База.DataGridView51.Item(19, l).Value
                            newrow.Item(20) = Первоначальная_База.DataGridView51.Item(20, l).Value
                            newrow.Item(21) = Первоначальная_База.DataGridView51.Item(21, l).Value
                            newrow.Item(22) = Первоначальная_База.DataGridView51.Item(22, l).Value
                            newrow.Item(23) = Первоначальная_База.DataGridView51.Item(23, l).Value
                            newrow.Item(24) = Первоначальная_База.DataGridView51.Item(24, l).Value
                            newrow.Item(25) = Первоначальная_База.DataGridView51.Item(25, l).Value
                            newrow.Item(26) = Первоначальная_База.DataGridView51.Item(26, l).Value
                            ' A new wire is marked "2" whether its staging status was "1", "2" or
                            ' "3".
                            newrow.Item(27) = "2"
                            newrow.Item(28) = Первоначальная_База.DataGridView51.Item(28, l).Value
                            newrow.Item(29) = Первоначальная_База.DataGridView51.Item(29, l).Value
                            newrow.Item(30) = Первоначальная_База.DataGridView51.Item(30, l).Value
                            ' Columns 31 to 34 start empty, the same four columns the update
                            ' branch clears.
                            newrow.Item(31) = ""
                            newrow.Item(32) = ""
                            newrow.Item(33) = ""
                            newrow.Item(34) = ""

                            ' After the add, the grid is bound to bs. Later key scans and id reads
                            ' go through the grid, so they see the table including this row.
                            ' daПровод.Update then writes the insert to the database at once,
                            ' before the remaining wires are processed.
                            bs.Rows.Add(newrow)
                            Первоначальная_База.DataGridView5.DataSource = bs
                            Первоначальная.daПровод.Update(Первоначальная.dsПровод.Tables(0))
                            ' The flag is set even though the insert was already saved. That way
                            ' the final Update of dsПровод still runs and also writes the in-place
                            ' edits made to matched wires.
                            izmProvod = 1
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Leaving here skips every final Update. Cell edits made to matched wires so far
                ' stay unsaved in the dataset, whereas wires inserted before the failure were
                ' already written by their per-row Update.
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal)
                Exit Sub
            End Try
            ' A failure in the blocks below ends only that table's merge, with no message.
            Try
                ' Positions matter in this loop. iiy, the staging row's position in
                ' DataGridView11, selects an entry in each staging wire's DISTANCE list. j, the
                ' matched local row's position in DataGridView1, selects the entry to replace in
                ' the local wire's list.
                For iiy = 0 To Первоначальная_База.DataGridView11.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep()
                    ' Only statuses "1" and "2" are merged here; status "3" is accepted only for
                    ' wires. A DBNull status is skipped before the string comparison.
                    If IsDBNull(Первоначальная_База.DataGridView11.Item(5, iiy).Value) Then Continue For
                    ' Other status values, including "3", are skipped after the bar has already
                    ' stepped for the row.
                    If Первоначальная_База.DataGridView11.Item(5, iiy).Value = "1" Or Первоначальная_База.DataGridView11.Item(5, iiy).Value = "2" Then
                        ' a marks whether a local row with the same column-1 value was found. It
                        ' is reset for every staging row.
                        Dim a As Integer = 0
                        ' Unlike the wire key, this key is column 1 alone, compared as it stands.
                        ' A staging row whose column 1 equals a local row's column 1 updates that
                        ' row, whatever its other columns hold.
                        For j = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                            IMAPOS = Первоначальная_База.DataGridView1.Item(1, j).Value
                            If IMAPOS = Первоначальная_База.DataGridView11.Item(1, iiy).Value Then
                                Первоначальная_База.DataGridView1.Item(1, j).Value = Первоначальная_База.DataGridView11.Item(1, iiy).Value
                                Первоначальная_База.DataGridView1.Item(2, j).Value = Первоначальная_База.DataGridView11.Item(2, iiy).Value
                                Первоначальная_База.DataGridView1.Item(3, j).Value = Первоначальная_База.DataGridView11.Item(3, iiy).Value
                                Первоначальная_База.DataGridView1.Item(4, j).Value = Первоначальная_База.DataGridView11.Item(4, iiy).Value
                                ' Only "1" and "2" get this far, so the stored status is always
                                ' "1" after an update: "1" is copied as is, and "2" is replaced by
                                ' "1".
                                If Первоначальная_База.DataGridView11.Item(5, iiy).Value <> "2" Then
                                    Первоначальная_База.DataGridView1.Item(5, j).Value = Первоначальная_База.DataGridView11.Item(5, iiy).Value
                                Else
                                    Первоначальная_База.DataGridView1.Item(5, j).Value = "1"
                                End If

                                Первоначальная_База.DataGridView1.Item(6, j).Value = Первоначальная_База.DataGridView11.Item(6, iiy).Value
                                Первоначальная_База.DataGridView1.Item(7, j).Value = Первоначальная_База.DataGridView11.Item(7, iiy).Value
                                Первоначальная_База.DataGridView1.Item(8, j).Value = Первоначальная_База.DataGridView11.Item(8, iiy).Value
                                Первоначальная_База.DataGridView1.Item(9, j).Value = Первоначальная_База.DataGridView11.Item(9, iiy).Value
                                Первоначальная_База.DataGridView1.Item(DISTANCE, j).Value = Первоначальная_База.DataGridView11.Item(DISTANCE, iiy).Value
                                Первоначальная_База.DataGridView1.Item(11, j).Value = Первоначальная_База.DataGridView11.Item(11, iiy).Value
                                Первоначальная_База.DataGridView1.Item(12, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(13, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(14, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(15, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(16, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(17, j).Value = ""
                                ' a blocks the insert below; izmProekt marks dsПроект for the final save.
                                a = 1
                                izmProekt = 1
                                ' After an existing row is updated, every local wire is realigned
                                ' with the staging data. For wire row g, the staging wire with the
                                ' same three-column key is found, the entry at position iiy of its
                                ' DISTANCE list is taken, and that entry replaces the one at
                                ' position j of the local wire's list. Example: staging list
                                ' "5^7^9" with iiy = 1 gives "7", and local list "1^2^3" with j =
                                ' 2 becomes "1^2^7".
                                Try
                                    For g = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                        ' g walks every local wire, not only those tied to this
                                        ' staging row. When no staging wire shares g's key, ps is
                                        ' never used and that wire's list is not touched in this
                                        ' branch.
                                        Dim ps As String = "0"
                                        ' If position iiy is past the end of the staging list,
                                        ' indexing sa throws. This Catch swallows the exception,
                                        ' and the search for wire g ends with its list unchanged.
                                        Try
                                            ' Staging wires are scanned in grid order, and the
                                            ' first one whose key equals the local wire's key
                                            ' supplies the entry.
                                            For uio = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1 - 1
                                                IMAPOS = Первоначальная_База.DataGridView51.Item(1, uio).Value + " " + Первоначальная_База.DataGridView51.Item(2, uio).Value + " " + Первоначальная_База.DataGridView51.Item(7, uio).Value

                                                If IMAPOS = Первоначальная_База.DataGridView5.Item(1, g).Value + " " + Первоначальная_База.DataGridView5.Item(2, g).Value + " " + Первоначальная_База.DataGridView5.Item(7, g).Value Then

                                                    ' Splitting on "^" turns "5^7^9" into three entries
                                                    ' indexed from 0. An empty value gives one empty
                                                    ' entry.
                                                    Dim sa As String() = Первоначальная_База.DataGridView51.Item(DISTANCE, uio).Value.Split("^")
                                                    ps = sa(iiy)

                                                    Try
                                                        ' The local list is split the same way and rebuilt
                                                        ' entry by entry, with each entry followed by "^".
                                                        Dim farr As String() = Первоначальная_База.DataGridView5.Item(DISTANCE, g).Value.Split("^")
                                                        Dim rstring As String = ""
                                                        For uy = 0 To farr.Length - 1
                                                            ' Only the element at index j is replaced and the
                                                            ' element count is kept. When j is past the end of
                                                            ' the local list, nothing changes, although izmProvod is
                                                            ' still set.
                                                            If uy <> j Then
                                                                rstring = rstring + farr(uy) + "^"
                                                            Else
                                                                rstring = rstring + ps + "^"
                                                            End If
                                                        Next
                                                        ' This drops the trailing "^" left by the loop, so
                                                        ' building "1^2^7^" yields "1^2^7". Split always
                                                        ' returns at least one entry, so the string is never
                                                        ' empty here and Remove always has a character to
                                                        ' take.
                                                        rstring = rstring.Remove(rstring.Length - 1, 1)
                                                        Первоначальная_База.DataGridView5.Item(DISTANCE, g).Value = rstring
                                                        izmProvod = 1
                                                    Catch ex As Exception
                                                    End Try
                                                    ' Stops at the first staging wire with this key. A
                                                    ' later staging duplicate is never consulted for
                                                    ' wire g.
                                                    Exit For

                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Next
                                Catch ex As Exception
                                End Try
                                ' The first local match ends the scan of DataGridView1 after the
                                ' wire lists have been realigned. A duplicate local key is
                                ' therefore neither updated nor used as a second position.
                                Exit For
                            End If
                        Next

                        ' No local row had this column-1 value, so the staging row is added to
                        ' dsПроект instead.
                        If a = 0 Then
                            Dim bs As DataTable = Первоначальная.dsПроект.Tables(0)
                            Dim newrow As DataRow = bs.NewRow
                            ' This uses the same last-id-plus-one rule; an empty DataGridView1
                            ' starts at 1.
                            If Первоначальная_База.DataGridView1.Rows.Count = 0 Then newrow.Item(0) = 1 Else newrow.Item(0) = Первоначальная_База.DataGridView1.Item(0, Первоначальная_База.DataGridView1.Rows.Count - 1).Value + 1
                            newrow.Item(1) = Первоначальная_База.DataGridView11.Item(1, iiy).Value
                            newrow.Item(2) = Первоначальная_База.DataGridView11.Item(2, iiy).Value
                            newrow.Item(3) = Первоначальная_База.DataGridView11.Item(3, iiy).Value
                            newrow.Item(4) = Первоначальная_База.DataGridView11.Item(4, iiy).Value
                            ' New rows here are marked "2" whether the staging status was "1" or
                            ' "2".
                            newrow.Item(5) = "2"
                            newrow.Item(6) = Первоначальная_База.DataGridView11.Item(6, iiy).Value
                            newrow.Item(7) = Первоначальная_База.DataGridView11.Item(7, iiy).Value
                            newrow.Item(8) = Первоначальная_База.DataGridView11.Item(8, iiy).Value
                            newrow.Item(9) = Первоначальная_База.DataGridView11.Item(9, iiy).Value
                            newrow.Item(DISTANCE) = Первоначальная_База.DataGridView11.Item(DISTANCE, iiy).Value
                            newrow.Item(11) = Первоначальная_База.DataGridView11.Item(11, iiy).Value
                            ' Columns 12 to 17 start empty, matching the columns the update branch
                            ' clears.
                            newrow.Item(12) = ""
                            newrow.Item(13) = ""
                            newrow.Item(14) = ""
                            newrow.Item(15) = ""
                            newrow.Item(16) = ""
                            newrow.Item(17) = ""
                            ' As with wires, the row is added to the dataset table, the grid is
                            ' rebound to it, and daПроект.Update saves the insert at once. The
                            ' flag set afterwards still causes a final Update.
                            bs.Rows.Add(newrow)

                            Первоначальная_База.DataGridView1.DataSource = bs
                            Первоначальная.daПроект.Update(Первоначальная.dsПроект.Tables(0))
                            izmProekt = 1
                            ' A new row adds one position to every wire. Each local wire's
                            ' DISTANCE list gains one entry at its end, taken from position iiy of
                            ' the matching staging wire's list, or "0" when there is no such wire
                            ' or that position is missing. Example: local "1^2", staging "5^7^9"
                            ' and iiy = 2 give "1^2^9"; with no matching staging wire the result
                            ' is "1^2^0".
                            Try
                                For g = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                    ' Starting from "0" means a wire with no usable staging entry
                                    ' still gains one entry in this step, like every other wire.
                                    Dim ps As String = "0"
                                    Try
                                        For uio = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1 - 1

                                            IMAPOS = Первоначальная_База.DataGridView51.Item(1, uio).Value + " " + Первоначальная_База.DataGridView51.Item(2, uio).Value + " " + Первоначальная_База.DataGridView51.Item(7, uio).Value

                                            ' The same three-column key as the wire merge links a
                                            ' local wire to its staging wire.
                                            If IMAPOS = Первоначальная_База.DataGridView5.Item(1, g).Value + " " + Первоначальная_База.DataGridView5.Item(2, g).Value + " " + Первоначальная_База.DataGridView5.Item(7, g).Value Then

                                                Dim sa As String() = Первоначальная_База.DataGridView51.Item(DISTANCE, uio).Value.Split("^")
                                                ' If iiy is past the end of the staging list, this
                                                ' throws. The Catch below swallows it, and ps stays
                                                ' "0".
                                                ps = sa(iiy)
                                                ' Only the first staging wire with an equal key
                                                ' supplies the entry.
                                                Exit For

                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    ' The append has its own Try, so a failure on one wire skips
                                    ' only that wire and the loop moves on to the next.
                                    Try
                                        ' The entry goes after a "^", so a list "4" becomes "4^0"
                                        ' when ps keeps its default.
                                        Dim sg As String = Первоначальная_База.DataGridView5.Item(DISTANCE, g).Value + "^" + ps
                                        Первоначальная_База.DataGridView5.Item(DISTANCE, g).Value = sg
                                        ' izmProvod is set even when the appended entry is the default
                                        ' "0".
                                        izmProvod = 1
                                    Catch ex As Exception
                                    End Try
                                Next
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            ' DataGridView31 is merged into DataGridView3. Its status sits in column 25, and rows
            ' with a DBNull status are skipped even though they still step the bar.
            Try
                For cce = 0 To Первоначальная_База.DataGridView31.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep()
                    If IsDBNull(Первоначальная_База.DataGridView31.Item(25, cce).Value) = False Then
                        ' Only "1" and "2" are accepted here.
                        If Первоначальная_База.DataGridView31.Item(25, cce).Value = "1" Or Первоначальная_База.DataGridView31.Item(25, cce).Value = "2" Then
                            Dim a As Integer = 0
                            For j = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                ' The key is columns 1 and 11 concatenated with no separator, so
                                ' "A1" and "23" form "A123". The staging row's key is built the
                                ' same way for the comparison.
                                IMAPOS = Первоначальная_База.DataGridView3.Item(1, j).Value + Первоначальная_База.DataGridView3.Item(11, j).Value
                                If IMAPOS = Первоначальная_База.DataGridView31.Item(1, cce).Value + Первоначальная_База.DataGridView31.Item(11, cce).Value Then

                                    Первоначальная_База.DataGridView3.Item(1, j).Value = Первоначальная_База.DataGridView31.Item(1, cce).Value
                                    Первоначальная_База.DataGridView3.Item(2, j).Value = Первоначальная_База.DataGridView31.Item(2, cce).Value
                                    Первоначальная_База.DataGridView3.Item(3, j).Value = Первоначальная_База.DataGridView31.Item(3, cce).Value
                                    Первоначальная_База.DataGridView3.Item(4, j).Value = Первоначальная_База.DataGridView31.Item(4, cce).Value
                                    Первоначальная_База.DataGridView3.Item(5, j).Value = Первоначальная_База.DataGridView31.Item(5, cce).Value
                                    Первоначальная_База.DataGridView3.Item(6, j).Value = Первоначальная_База.DataGridView31.Item(6, cce).Value
                                    Первоначальная_База.DataGridView3.Item(7, j).Value = Первоначальная_База.DataGridView31.Item(7, cce).Value
                                    Первоначальная_База.DataGridView3.Item(8, j).Value = Первоначальная_База.DataGridView31.Item(8, cce).Value
                                    Первоначальная_База.DataGridView3.Item(9, j).Value = Первоначальная_База.DataGridView31.Item(9, cce).Value
                                    Первоначальная_База.DataGridView3.Item(DISTANCE, j).Value = Первоначальная_База.DataGridView31.Item(DISTANCE, cce).Value
                                    Первоначальная_База.DataGridView3.Item(11, j).Value = Первоначальная_База.DataGridView31.Item(11, cce).Value
                                    Первоначальная_База.DataGridView3.Item(12, j).Value = Первоначальная_База.DataGridView31.Item(12, cce).Value
                                    Первоначальная_База.DataGridView3.Item(13, j).Value = Первоначальная_База.DataGridView31.Item(13, cce).Value
                                    Первоначальная_База.DataGridView3.Item(14, j).Value = Первоначальная_База.DataGridView31.Item(14, cce).Value
                                    Первоначальная_База.DataGridView3.Item(15, j).Value = Первоначальная_База.DataGridView31.Item(15, cce).Value
                                    Первоначальная_База.DataGridView3.Item(16, j).Value = Первоначальная_База.DataGridView31.Item(16, cce).Value
                                    Первоначальная_База.DataGridView3.Item(17, j).Value = Первоначальная_База.DataGridView31.Item(17, cce).Value
                                    Первоначальная_База.DataGridView3.Item(18, j).Value = Первоначальная_База.DataGridView31.Item(18, cce).Value
                                    Первоначальная_База.DataGridView3.Item(19, j).Value = Первоначальная_База.DataGridView31.Item(19, cce).Value
                                    Первоначальная_База.DataGridView3.Item(20, j).Value = Первоначальная_База.DataGridView31.Item(20, cce).Value
                                    Первоначальная_База.DataGridView3.Item(21, j).Value = Первоначальная_База.DataGridView31.Item(21, cce).Value
                                    Первоначальная_База.DataGridView3.Item(22, j).Value = Первоначальная_База.DataGridView31.Item(22, cce).Value
                                    Первоначальная_База.DataGridView3.Item(23, j).Value = Первоначальная_База.DataGridView31.Item(23, cce).Value
                                    Первоначальная_База.DataGridView3.Item(24, j).Value = Первоначальная_База.DataGridView31.Item(24, cce).Value
                                    ' As in the DataGridView1 merge, an updated row always ends
                                    ' with status "1".
                                    If Первоначальная_База.DataGridView31.Item(25, cce).Value <> "2" Then
                                        Первоначальная_База.DataGridView3.Item(25, j).Value = Первоначальная_База.DataGridView31.Item(25, cce).Value
                                    Else
                                        Первоначальная_База.DataGridView3.Item(25, j).Value = "1"
                                    End If
                                    Первоначальная_База.DataGridView3.Item(26, j).Value = Первоначальная_База.DataGridView31.Item(26, cce).Value
                                    Первоначальная_База.DataGridView3.Item(27, j).Value = Первоначальная_База.DataGridView31.Item(27, cce).Value
                                    Первоначальная_База.DataGridView3.Item(28, j).Value = Первоначальная_База.DataGridView31.Item(28, cce).Value
                                    Первоначальная_База.DataGridView3.Item(29, j).Value = Первоначальная_База.DataGridView31.Item(29, cce).Value
                                    Первоначальная_База.DataGridView3.Item(30, j).Value = Первоначальная_База.DataGridView31.Item(30, cce).Value
                                    Первоначальная_База.DataGridView3.Item(31, j).Value = ""
                                    Первоначальная_База.DataGridView3.Item(32, j).Value = ""
                                    ' a blocks the insert below; izmOpora marks dsОпора for the final
                                    ' save.
                                    a = 1
                                    izmOpora = 1
                                    ' Only the first local match is updated.
                                    Exit For
                                End If
                            Next
                            ' No key match, so the row is inserted into dsОпора.
                            If a = 0 Then
                                Dim bs As DataTable = Первоначальная.dsОпора.Tables(0)
                                Dim newrow As DataRow = bs.NewRow
                                ' This uses the same last-id-plus-one rule; an empty DataGridView3
                                ' starts at 1.
                                If Первоначальная_База.DataGridView3.Rows.Count = 0 Then newrow.Item(0) = 1 Else newrow.Item(0) = Первоначальная_База.DataGridView3.Item(0, Первоначальная_База.DataGridView3.Rows.Count - 1).Value + 1
                                ' Columns 1 to 30 are copied by position, except status column 25,
                                ' which is set to "2" for the new row.
                                newrow.Item(1) = Первоначальная_База.DataGridView31.Item(1, cce).Value
                                newrow.Item(2) = Первоначальная_База.DataGridView31.Item(2, cce).Value
                                newrow.Item(3) = Первоначальная_База.DataGridView31.Item(3, cce).Value
                                newrow.Item(4) = Первоначальная_База.DataGridView31.Item(4, cce).Value
                                newrow.Item(5) = Первоначальная_База.DataGridView31.Item(5, cce).Value
                                newrow.Item(6) = Первоначальная_База.DataGridView31.Item(6, cce).Value
                                newrow.Item(7) = Первоначальная_База.DataGridView31.Item(7, cce).Value
                                newrow.Item(8) = Первоначальная_База.DataGridView31.Item(8, cce).Value
                                newrow.Item(9) = Первоначальная_База.DataGridView31.Item(9, cce).Value
                                newrow.Item(DISTANCE) = Первоначальная_База.DataGridView31.Item(DISTANCE, cce).Value
                                newrow.Item(11) = Первоначальная_База.DataGridView31.Item(11, cce).Value
                                newrow.Item(12) = Первоначальная_База.DataGridView31.Item(12, cce).Value
                                newrow.Item(13) = Первоначальная_База.DataGridView31.Item(13, cce).Value
                                newrow.Item(14) = Первоначальная_База.DataGridView31.Item(14, cce).Value
                                newrow.Item(15) = Первоначальная_База.DataGridView31.Item(15, cce).Value
                                newrow.Item(16) = Первоначальная_База.DataGridView31.Item(16, cce).Value
                                newrow.Item(17) = Первоначальная_База.DataGridView31.Item(17, cce).Value
                                newrow.Item(18) = Первоначальная_База.DataGridView31.Item(18, cce).Value
                                newrow.Item(19) = Первоначальная_База.DataGridView31.Item(19, cce).Value
                                newrow.Item(20) = Первоначальная_База.DataGridView31.Item(20, cce).Value
                                newrow.Item(21) = Первоначальная_База.DataGridView31.Item(21, cce).Value
                                newrow.Item(22) = Первоначальная_База.DataGridView31.Item(22, cce).Value
                                newrow.Item(23) = Первоначальная_База.DataGridView31.Item(23, cce).Value
                                newrow.Item(24) = Первоначальная_База.DataGridView31.Item(24, cce).Value
                                newrow.Item(25) = "2"
                                newrow.Item(26) = Первоначальная_База.DataGridView31.Item(26, cce).Value
                                newrow.Item(27) = Первоначальная_База.DataGridView31.Item(27, cce).Value
                                newrow.Item(28) = Первоначальная_База.DataGridView31.Item(28, cce).Value
                                newrow.Item(29) = Первоначальная_База.DataGridView31.Item(29, cce).Value
                                newrow.Item(30) = Первоначальная_База.DataGridView31.Item(30, cce).Value
                                ' Columns 31 and 32 start empty, the same ones the update branch
                                ' clears.
                                newrow.Item(31) = ""
                                newrow.Item(32) = ""
                                ' The same add, rebind and immediate save as in the other tables,
                                ' here through daОпора.
                                bs.Rows.Add(newrow)

                                Первоначальная_База.DataGridView3.DataSource = bs
                                Первоначальная.daОпора.Update(Первоначальная.dsОпора.Tables(0))
                                izmOpora = 1
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            ' DataGridView21 is merged into DataGridView2. It has no separate status column; the
            ' status is the third part of the "^"-separated value in column 21.
            Try
                For iec = 0 To Первоначальная_База.DataGridView21.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep()
                    ' DBNull values, empty values and any value that does not split into exactly
                    ' three parts are skipped. For example, "a^b^1" passes with status "1", while
                    ' "a^b" and "a^b^1^c" are skipped.
                    If IsDBNull(Первоначальная_База.DataGridView21.Item(21, iec).Value) = False Then
                        If Первоначальная_База.DataGridView21.Item(21, iec).Value <> "" Then
                            Dim farr As String() = Первоначальная_База.DataGridView21.Item(21, iec).Value.Split("^")
                            If farr.Length = 3 Then
                                If farr(2) = "1" Or farr(2) = "2" Then
                                    Dim a As Integer = 0
                                    For j = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                        ' The key is column 1 followed by the DISTANCE column,
                                        ' joined with no separator.
                                        IMAPOS = Первоначальная_База.DataGridView2.Item(1, j).Value + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value
                                        If IMAPOS = Первоначальная_База.DataGridView21.Item(1, iec).Value + Первоначальная_База.DataGridView21.Item(DISTANCE, iec).Value Then
                                            Первоначальная_База.DataGridView2.Item(1, j).Value = Первоначальная_База.DataGridView21.Item(1, iec).Value
                                            Первоначальная_База.DataGridView2.Item(2, j).Value = Первоначальная_База.DataGridView21.Item(2, iec).Value
                                            Первоначальная_База.DataGridView2.Item(3, j).Value = Первоначальная_База.DataGridView21.Item(3, iec).Value
                                            Первоначальная_База.DataGridView2.Item(4, j).Value = Первоначальная_База.DataGridView21.Item(4, iec).Value
                                            Первоначальная_База.DataGridView2.Item(5, j).Value = Первоначальная_База.DataGridView21.Item(5, iec).Value
                                            Первоначальная_База.DataGridView2.Item(6, j).Value = Первоначальная_База.DataGridView21.Item(6, iec).Value
                                            Первоначальная_База.DataGridView2.Item(7, j).Value = Первоначальная_База.DataGridView21.Item(7, iec).Value
                                            Первоначальная_База.DataGridView2.Item(8, j).Value = Первоначальная_База.DataGridView21.Item(8, iec).Value
                                            Первоначальная_База.DataGridView2.Item(9, j).Value = Первоначальная_База.DataGridView21.Item(9, iec).Value
                                            Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value = Первоначальная_База.DataGridView21.Item(DISTANCE, iec).Value
                                            Первоначальная_База.DataGridView2.Item(11, j).Value = Первоначальная_База.DataGridView21.Item(11, iec).Value
                                            Первоначальная_База.DataGridView2.Item(12, j).Value = Первоначальная_База.DataGridView21.Item(12, iec).Value
                                            Первоначальная_База.DataGridView2.Item(13, j).Value = Первоначальная_База.DataGridView21.Item(13, iec).Value
                                            Первоначальная_База.DataGridView2.Item(14, j).Value = Первоначальная_База.DataGridView21.Item(14, iec).Value
                                            Первоначальная_База.DataGridView2.Item(15, j).Value = Первоначальная_База.DataGridView21.Item(15, iec).Value
                                            Первоначальная_База.DataGridView2.Item(16, j).Value = Первоначальная_База.DataGridView21.Item(16, iec).Value
                                            Первоначальная_База.DataGridView2.Item(17, j).Value = Первоначальная_База.DataGridView21.Item(17, iec).Value
                                            Первоначальная_База.DataGridView2.Item(18, j).Value = Первоначальная_База.DataGridView21.Item(18, iec).Value
                                            Первоначальная_База.DataGridView2.Item(19, j).Value = Первоначальная_База.DataGridView21.Item(19, iec).Value
                                            Первоначальная_База.DataGridView2.Item(20, j).Value = Первоначальная_База.DataGridView21.Item(20, iec).Value
                                            ' Column 21 of a matched row follows its own rule. A
                                            ' staging status "2" always overwrites it, but a
                                            ' staging "1" overwrites it only when the local value
                                            ' is not already a three-part value ending in "2".
                                            ' Example: local "x^y^2" with staging "p^q^1" stays
                                            ' "x^y^2", while local "x^y^1" becomes "p^q^1". Unlike
                                            ' the other tables, a staging "2" is stored here
                                            ' unchanged.
                                            If farr(2) <> "2" Then
                                                Dim l As Integer = 0
                                                ' l becomes 1 only for a local value that is not
                                                ' DBNull, is not empty, splits into three parts and
                                                ' ends in "2". Anything else leaves l at 0 and
                                                ' allows the overwrite.
                                                If IsDBNull(Первоначальная_База.DataGridView2.Item(21, j).Value) = False Then
                                                    If Первоначальная_База.DataGridView2.Item(21, j).Value <> "" Then
                                                        Dim farri As String() = Первоначальная_База.DataGridView2.Item(21, j).Value.Split("^")
                                                        If farri.Length = 3 Then
                                                            If farri(2) = "2" Then
                                                                l = 1
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                                If l = 0 Then
                                                    Первоначальная_База.DataGridView2.Item(21, j).Value = Первоначальная_База.DataGridView21.Item(21, iec).Value
                                                End If
                                            Else
                                                Первоначальная_База.DataGridView2.Item(21, j).Value = Первоначальная_База.DataGridView21.Item(21, iec).Value
                                            End If
                                            Первоначальная_База.DataGridView2.Item(22, j).Value = Первоначальная_База.DataGridView21.Item(22, iec).Value
                                            Первоначальная_База.DataGridView2.Item(23, j).Value = ""
                                            Первоначальная_База.DataGridView2.Item(24, j).Value = ""
                                            Первоначальная_База.DataGridView2.Item(25, j).Value = ""
                                            Первоначальная_База.DataGridView2.Item(26, j).Value = ""
                                            Первоначальная_База.DataGridView2.Item(27, j).Value = ""
                                            Первоначальная_База.DataGridView2.Item(28, j).Value = ""
                                            Первоначальная_База.DataGridView2.Item(29, j).Value = ""
                                            ' a blocks the insert below; izmKatalog marks dsКаталог for
                                            ' the final save.
                                            a = 1
                                            izmKatalog = 1
                                            ' Only the first local match is updated.
                                            Exit For
                                        End If
                                    Next
                                    ' No key match, so the row is inserted into dsКаталог.
                                    If a = 0 Then
                                        Dim bs As DataTable = Первоначальная.dsКаталог.Tables(0)
                                        Dim newrow As DataRow = bs.NewRow
                                        ' This uses the same last-id-plus-one rule; an empty
                                        ' DataGridView2 starts at 1.
                                        If Первоначальная_База.DataGridView2.Rows.Count = 0 Then newrow.Item(0) = 1 Else newrow.Item(0) = Первоначальная_База.DataGridView2.Item(0, Первоначальная_База.DataGridView2.Rows.Count - 1).Value + 1
                                        newrow.Item(1) = Первоначальная_База.DataGridView21.Item(1, iec).Value
                                        newrow.Item(2) = Первоначальная_База.DataGridView21.Item(2, iec).Value
                                        newrow.Item(3) = Первоначальная_База.DataGridView21.Item(3, iec).Value
                                        newrow.Item(4) = Первоначальная_База.DataGridView21.Item(4, iec).Value
                                        newrow.Item(5) = Первоначальная_База.DataGridView21.Item(5, iec).Value
                                        newrow.Item(6) = Первоначальная_База.DataGridView21.Item(6, iec).Value
                                        newrow.Item(7) = Первоначальная_База.DataGridView21.Item(7, iec).Value
                                        newrow.Item(8) = Первоначальная_База.DataGridView21.Item(8, iec).Value
                                        newrow.Item(9) = Первоначальная_База.DataGridView21.Item(9, iec).Value
                                        newrow.Item(DISTANCE) = Первоначальная_База.DataGridView21.Item(DISTANCE, iec).Value
                                        newrow.Item(11) = Первоначальная_База.DataGridView21.Item(11, iec).Value
                                        newrow.Item(12) = Первоначальная_База.DataGridView21.Item(12, iec).Value
                                        newrow.Item(13) = Первоначальная_База.DataGridView21.Item(13, iec).Value
                                        newrow.Item(14) = Первоначальная_База.DataGridView21.Item(14, iec).Value
                                        newrow.Item(15) = Первоначальная_База.DataGridView21.Item(15, iec).Value
                                        newrow.Item(16) = Первоначальная_База.DataGridView21.Item(16, iec).Value
                                        newrow.Item(17) = Первоначальная_База.DataGridView21.Item(17, iec).Value
                                        newrow.Item(18) = Первоначальная_База.DataGridView21.Item(18, iec).Value
                                        newrow.Item(19) = Первоначальная_База.DataGridView21.Item(19, iec).Value
                                        newrow.Item(20) = Первоначальная_База.DataGridView21.Item(20, iec).Value
                                        ' Column 21 of newrow is first set from the import, so
                                        ' these checks read the imported value. Only the third part
                                        ' is forced to "2"; a value whose third part is "2" stays
                                        ' as imported.
                                        newrow.Item(21) = Первоначальная_База.DataGridView21.Item(21, iec).Value
                                        If farr(2) <> "2" Then
                                            ' Any exception while rewriting is swallowed, which
                                            ' leaves column 21 as imported.
                                            Try
                                                Dim l As Integer = 0
                                                ' Only non-empty values that split into exactly
                                                ' three parts reach this point, so farri always has
                                                ' three entries here. The single-entry branch and
                                                ' the DBNull or empty fallback below do not run for
                                                ' these rows.
                                                If IsDBNull(newrow.Item(21)) = False Then
                                                    If newrow.Item(21) <> "" Then
                                                        Dim farri As String() = newrow.Item(21).Split("^")
                                                        l = 1
                                                        ' Example: a value of "x" becomes "x^^2", and
                                                        ' "x^y" or "x^y^1" becomes "x^y^2". A value with
                                                        ' more than three parts is left as it is.
                                                        If farri.Length = 1 Then
                                                            newrow.Item(21) = farri(0) + "^" + "^" + "2"
                                                        End If
                                                        If farri.Length = 2 Or farri.Length = 3 Then
                                                            newrow.Item(21) = farri(0) + "^" + farri(1) + "^" + "2"
                                                        End If
                                                    End If
                                                End If
                                                If l = 0 Then
                                                    ' A DBNull or empty value gives "^^2".
                                                    newrow.Item(21) = "^" + "^" + "2"
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ' Columns 22 to 29 start empty, matching the update
                                        ' branch.
                                        newrow.Item(22) = ""
                                        newrow.Item(23) = ""
                                        newrow.Item(24) = ""
                                        newrow.Item(25) = ""
                                        newrow.Item(26) = ""
                                        newrow.Item(27) = ""
                                        newrow.Item(28) = ""
                                        newrow.Item(29) = ""

                                        ' The same add, rebind and immediate save, through
                                        ' daКаталог.
                                        bs.Rows.Add(newrow)
                                        Первоначальная_База.DataGridView2.DataSource = bs
                                        Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))
                                        izmKatalog = 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            ' DataGridView41 is merged into DataGridView4. Its status is column 8, and its key is
            ' columns 1 and 11 joined with no separator, as for DataGridView3.
            Try
                For ilo = 0 To Первоначальная_База.DataGridView41.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep()
                    If IsDBNull(Первоначальная_База.DataGridView41.Item(8, ilo).Value) = False Then
                        If Первоначальная_База.DataGridView41.Item(8, ilo).Value = "1" Or Первоначальная_База.DataGridView41.Item(8, ilo).Value = "2" Then
                            Dim a As Integer = 0
                            For j = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                IMAPOS = Первоначальная_База.DataGridView4.Item(1, j).Value + Первоначальная_База.DataGridView4.Item(11, j).Value
                                If IMAPOS = Первоначальная_База.DataGridView41.Item(1, ilo).Value + Первоначальная_База.DataGridView41.Item(11, ilo).Value Then
                                    Первоначальная_База.DataGridView4.Item(1, j).Value = Первоначальная_База.DataGridView41.Item(1, ilo).Value
                                    Первоначальная_База.DataGridView4.Item(2, j).Value = Первоначальная_База.DataGridView41.Item(2, ilo).Value
                                    Первоначальная_База.DataGridView4.Item(3, j).Value = Первоначальная_База.DataGridView41.Item(3, ilo).Value
                                    Первоначальная_База.DataGridView4.Item(4, j).Value = Первоначальная_База.DataGridView41.Item(4, ilo).Value
                                    Первоначальная_База.DataGridView4.Item(5, j).Value = Первоначальная_База.DataGridView41.Item(5, ilo).Value
                                    Первоначальная_База.DataGridView4.Item(6, j).Value = Первоначальная_База.DataGridView41.Item(6, ilo).Value
                                    Первоначальная_База.DataGridView4.Item(7, j).Value = Первоначальная_База.DataGridView41.Item(7, ilo).Value
                                    ' Only "1" and "2" get this far, so an updated row always ends
                                    ' with status "1".
                                    If Первоначальная_База.DataGridView41.Item(8, ilo).Value <> "2" Then
                                        Первоначальная_База.DataGridView4.Item(8, j).Value = Первоначальная_База.DataGridView41.Item(8, ilo).Value
                                    Else
                                        Первоначальная_База.DataGridView4.Item(8, j).Value = "1"
                                    End If
                                    Первоначальная_База.DataGridView4.Item(9, j).Value = Первоначальная_База.DataGridView41.Item(9, ilo).Value
                                    Первоначальная_База.DataGridView4.Item(DISTANCE, j).Value = Первоначальная_База.DataGridView41.Item(DISTANCE, ilo).Value
                                    Первоначальная_База.DataGridView4.Item(11, j).Value = Первоначальная_База.DataGridView41.Item(11, ilo).Value
                                    Первоначальная_База.DataGridView4.Item(12, j).Value = Первоначальная_База.DataGridView41.Item(12, ilo).Value
                                    Первоначальная_База.DataGridView4.Item(13, j).Value = ""
                                    Первоначальная_База.DataGridView4.Item(14, j).Value = ""
                                    Первоначальная_База.DataGridView4.Item(15, j).Value = ""
                                    Первоначальная_База.DataGridView4.Item(16, j).Value = ""
                                    Первоначальная_База.DataGridView4.Item(17, j).Value = ""
                                    Первоначальная_База.DataGridView4.Item(18, j).Value = ""
                                    Первоначальная_База.DataGridView4.Item(19, j).Value = ""
                                    Первоначальная_База.DataGridView4.Item(20, j).Value = ""
                                    Первоначальная_База.DataGridView4.Item(21, j).Value = ""
                                    Первоначальная_База.DataGridView4.Item(22, j).Value = ""
                                    ' a blocks the insert below; izmStoyka marks dsСтойка for the final
                                    ' save.
                                    a = 1
                                    izmStoyka = 1
                                    ' Only the first local match is updated.
                                    Exit For
                                End If
                            Next
                            ' No key match, so the row is inserted into dsСтойка.
                            If a = 0 Then
                                Dim bs As DataTable = Первоначальная.dsСтойка.Tables(0)
                                Dim newrow As DataRow = bs.NewRow
                                ' This uses the same last-id-plus-one rule; an empty DataGridView4
                                ' starts at 1.
                                If Первоначальная_База.DataGridView4.Rows.Count = 0 Then newrow.Item(0) = 1 Else newrow.Item(0) = Первоначальная_База.DataGridView4.Item(0, Первоначальная_База.DataGridView4.Rows.Count - 1).Value + 1
                                newrow.Item(1) = Первоначальная_База.DataGridView41.Item(1, ilo).Value
                                newrow.Item(2) = Первоначальная_База.DataGridView41.Item(2, ilo).Value
                                newrow.Item(3) = Первоначальная_База.DataGridView41.Item(3, ilo).Value
                                newrow.Item(4) = Первоначальная_База.DataGridView41.Item(4, ilo).Value
                                newrow.Item(5) = Первоначальная_База.DataGridView41.Item(5, ilo).Value
                                newrow.Item(6) = Первоначальная_База.DataGridView41.Item(6, ilo).Value
                                newrow.Item(7) = Первоначальная_База.DataGridView41.Item(7, ilo).Value
                                ' "2" marks the new row whatever its staging status.
                                newrow.Item(8) = "2"
                                newrow.Item(9) = Первоначальная_База.DataGridView41.Item(9, ilo).Value
                                newrow.Item(DISTANCE) = Первоначальная_База.DataGridView41.Item(DISTANCE, ilo).Value
                                newrow.Item(11) = Первоначальная_База.DataGridView41.Item(11, ilo).Value
                                newrow.Item(12) = Первоначальная_База.DataGridView41.Item(12, ilo).Value
                                ' Columns 13 to 22 start empty, the same ones the update branch
                                ' clears.
                                newrow.Item(13) = ""
                                newrow.Item(14) = ""
                                newrow.Item(15) = ""
                                newrow.Item(16) = ""
                                newrow.Item(17) = ""
                                newrow.Item(18) = ""
                                newrow.Item(19) = ""
                                newrow.Item(20) = ""
                                newrow.Item(21) = ""
                                newrow.Item(22) = ""

                                ' The same add, rebind and immediate save, through daСтойка.
                                bs.Rows.Add(newrow)
                                Первоначальная_База.DataGridView4.DataSource = bs
                                Первоначальная.daСтойка.Update(Первоначальная.dsСтойка.Tables(0))
                                izmStoyka = 1
                            End If

                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            ' A grid's current row keeps its cell writes as a pending edit, which Update would skip: end them first.
            For Each g In {Первоначальная_База.DataGridView1, Первоначальная_База.DataGridView2, Первоначальная_База.DataGridView3, Первоначальная_База.DataGridView4, Первоначальная_База.DataGridView5}
                ' BindingContext, indexed by the grid's DataSource and DataMember, returns the
                ' manager the grid is bound through. EndCurrentEdit on it commits the edit on that
                ' grid's current row into the DataTable.
                g.BindingContext(g.DataSource, g.DataMember).EndCurrentEdit()
            Next
            ' The five final saves run in a fixed order. If one of them throws, the outer Catch
            ' shows the message and the saves after it do not run, so those tables keep their
            ' changes only in memory. Update writes only rows whose state shows a change, so rows
            ' already inserted and saved earlier are not written again.
            If izmProekt = 1 Then
                Первоначальная.daПроект.Update(Первоначальная.dsПроект.Tables(0))
            End If
            ' For wires, this save also carries the DISTANCE lists rewritten or extended during
            ' the DataGridView11 step.
            If izmProvod = 1 Then
                Первоначальная.daПровод.Update(Первоначальная.dsПровод.Tables(0))
            End If
            If izmOpora = 1 Then
                Первоначальная.daОпора.Update(Первоначальная.dsОпора.Tables(0))
            End If
            If izmKatalog = 1 Then
                Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))
            End If
            If izmStoyka = 1 Then
                Первоначальная.daСтойка.Update(Первоначальная.dsСтойка.Tables(0))
            End If
            ' A matched row counts as a change even when every copied value equals what was
            ' already there. "No changes" therefore appears only when nothing matched and nothing
            ' was inserted.
            If izmProekt = 0 And izmProvod = 0 And izmOpora = 0 And izmKatalog = 0 And izmStoyka = 0 Then
                ' IAZIK picks the language: 0 for Russian and 1 for English. Any other value shows
                ' no message at all.
                If IAZIK = 0 Then
                    MsgBox("Изменений в базе не было!!!", vbInformation Or MsgBoxStyle.SystemModal Or vbInformation, "Сообщение")
                End If
                If IAZIK = 1 Then
                    MsgBox("There were no changes in the database!!!", vbInformation Or MsgBoxStyle.SystemModal Or vbInformation, "Message")
                End If
            Else
                ' The same language choice applies to the success message.
                If IAZIK = 0 Then
                    MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation Or MsgBoxStyle.SystemModal Or vbInformation, "Сообщение")
                End If
                If IAZIK = 1 Then
                    MsgBox("Command completed successfully!!!", vbInformation Or MsgBoxStyle.SystemModal Or vbInformation, "Message")
                End If
            End If
        Catch ex As Exception
            ' Reached by an exception from outside the per-table blocks, such as the progress-bar
            ' setup, the pending-edit loop or a final save. The message text comes straight from
            ' the exception.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal)
        End Try
    End Sub
End Class

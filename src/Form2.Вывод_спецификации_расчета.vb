' Fills the grid DataGridView13 with a numbered specification built from ten two-dimensional item
' arrays. An array is used only when its count is non-zero, and the sections always come out in
' one fixed order that differs from the parameter order. Each section adds one yellow, centred
' header row numbered nomer, then item rows numbered nomer.1, nomer.2 and so on. nomer grows by
' one per section, so the caller gets back the next free number. Every printed array row is marked
' "1" in its column 7, and that mark drives a reordering that pulls rows sharing a five-character
' code prefix together.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each array parameter is indexed as (row, column): columns 0 to 9 are read and column 7 is
    ''' also written. Its paired count says how many leading rows belong to that section. The arrays
    ''' are typed Object, so every index, comparison, Length, Substring and Replace on them is
    ''' resolved at run time. nomer is both input and output: it supplies the first section number
    ''' and comes back one past the last section printed. Apart from column 7 of the arrays, only
    ''' DataGridView13 changes, and rows are only appended to it, never removed.
    ''' </summary>
    Public Sub VIVOD(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' Any exception below ends the whole method silently. Rows already added stay in the grid,
        ' the remaining sections are not printed, and nomer is not advanced for the section that
        ' failed. This happens, for example, when a ...Kol value is larger than the array's row
        ' count, or when column 3 of a printed row after the first section holds Nothing.
        Try

            ' A count of zero skips the section completely: no header, no items and no section
            ' number used. Any other count, even a negative one, prints the header and takes a
            ' number, because For i = 0 To ZHBKol - 1 simply does not run when the count is below
            ' one. With ZHBKol = -2 the grid gets a lone header, and nomer still rises by one.
            If ZHBKol <> 0 Then
                '********************ЖБ элементы**************
                Dim VV As Integer = 1
                ' The header is written inside its own handler with an empty Catch. A failure here
                ' leaves the header row partly filled but does not stop the item rows. One example
                ' is a grid with fewer than twelve columns, where Item(11, ...) throws. Statements
                ' after the failing one in this block are skipped, so the styling or the blank
                ' cells can be missing while the items still follow under this number.
                Try
                    ' Every cell write in this method addresses the grid's last row through
                    ' Rows.Count - 1, or RowCount - 1, which gives the same number. The row added
                    ' by Rows.Add therefore has to end up last. Every header and item write relies
                    ' on that.
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Железобетонные элементы"
                    ' Only this one cell of the header gets the yellow background and centred
                    ' text. The other header cells keep the grid's default style, and that is what
                    ' sets a header apart from the item rows in the output.
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ' Cells 8 and 11 of the header are set to DBNull.Value explicitly. Item rows
                    ' never write column 8, and they write column 11 only when their array column
                    ' 9 is empty. So on header rows these two columns always carry a database
                    ' null.
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try


                ' i visits rows 0 to ZHBKol - 1 in array order. The grid order can still differ
                ' from array order once the grouping branch below is reached. Rows at or beyond
                ' index ZHBKol are never read, so unused trailing rows in the array do not matter.
                For i = 0 To ZHBKol - 1
                    ' Rows 0 to 1000 are printed straight in array order, and the grouping branch
                    ' takes over only from index 1001 on. With ZHBKol = 40, all forty rows appear
                    ' as n.1 to n.40 in array order and prefix matching never runs. With ZHBKol =
                    ' 1003, rows 0 to 1000 are printed directly and only rows 1001 and 1002 pass
                    ' through the grouping branch.
                    If Not i > 1000 Then
                        DataGridView13.Rows.Add()
                        ' The item number is the section number, a dot and VV. With nomer = 2 and
                        ' VV = 7 the cell reads "2.7". Both parts are converted with CStr first,
                        ' so + joins two strings here rather than adding numbers.
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                        ' A non-empty code in column 0 goes to grid column 1, with array column 1
                        ' beside it in grid column 2. When the code is empty, array column 1 moves
                        ' into grid column 1 and grid column 2 is blanked, so the name never
                        ' appears twice. A Nothing or DBNull code (ZHB may be an Object array
                        ' that keeps a catalogue null) counts as "" here and takes the same path.
                        If ZHB(i, 0) & "" <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ZHB(i, 1)

                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If
                        ' Array column 2 goes unchanged into grid column 3. Array column 3 goes
                        ' into grid column 4 after the unit rewrite on the next line.
                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ZHB(i, 2)
                        ' Column 3 is the unit text. Every "м2" becomes "м²" and every "м3"
                        ' becomes "м³", so "м3" shows as "м³". A missing unit (Nothing or DBNull)
                        ' gives an empty cell.
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = (ZHB(i, 3) & "").Replace("м2", "м²").Replace("м3", "м³")
                        ' Apart from the code and name swap above, each copied array column c
                        ' lands in grid column c + 1, because grid column 0 holds the item number.
                        ' Array column 7 is the only one never copied, which is why grid column 8
                        ' stays unfilled on item rows.
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ZHB(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ZHB(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ZHB(i, 6)
                        ' The mark written into the array's own column 7 is what the grouping
                        ' branch reads to skip rows already printed. The write goes into the array
                        ' object the caller passed, so the marks are still there after return. The
                        ' direct path prints row i whatever column 7 already holds. Only the
                        ' grouping branch looks at the mark.
                        ZHB(i, 7) = "1"
                        ' Array column 8 is assigned to grid column 9 as it is, with no conversion
                        ' or trimming.
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ZHB(i, 8)
                        ' Or does not short-circuit, so both comparisons run on every row. An
                        ' empty or Nothing value gives a blank text cell in column 10 and a DBNull
                        ' in column 11. Example: ZHB(i, 9) = "" gives column 10 = "" and column 11
                        ' = DBNull, while ZHB(i, 9) = "B2" takes the Else branch and gives column
                        ' 10 = "B2".
                        If ZHB(i, 9) = "" Or ZHB(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            ' Column 11 is not written in this case. It holds DBNull only on rows
                            ' whose column-9 value was empty, and otherwise keeps whatever the new
                            ' row got by default.
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ZHB(i, 9)
                        End If

                        VV = VV + 1
                    Else
                        ' From i = 1001 on, the code of the previous array row, i - 1, serves as a
                        ' key. Every unmarked row j, scanned from 0 to the end, whose code shares
                        ' its first five characters with the key is printed at once. Row i is
                        ' printed after the scan if nothing printed it. Example, rows 1000 to 1003
                        ' with codes AAAAA1, BBBBB1, AAAAA2 and AAAAA3: at i = 1001 the key AAAAA
                        ' pulls rows 1002 and 1003, then row 1001 follows, giving the grid order
                        ' 1000, 1002, 1003, 1001.
                        For j = 0 To ZHBKol - 1
                            ' Rows already marked, whether printed directly, pulled by an earlier
                            ' key or printed as row i, are skipped, so no row comes out twice in
                            ' one call. By the time i is reached every earlier row carries the
                            ' mark, so pulls can only come from row i onward. A row of index 1001
                            ' or more that already holds "1" when the method is called is never
                            ' printed in this branch.
                            If ZHB(j, 7) <> "1" Then
                                ' And evaluates both Length calls every time, even when the first
                                ' comparison is already False. Requiring more than five characters
                                ' on both sides also keeps Substring(0, 5) within range on the
                                ' next line.
                                If ZHB(i - 1, 0).Length > 5 And ZHB(j, 0).Length > 5 Then
                                    ' The key comes from row i - 1, not from the row printed last,
                                    ' and it stays fixed for the whole scan. With key AAAAA, the
                                    ' rows AAAAA7 and AAAAA9 are therefore both pulled during one
                                    ' scan, in array order, even though neither changes the key.
                                    If ZHB(i - 1, 0).Substring(0, 5) = ZHB(j, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                        ' A row that reaches this point has a code longer than
                                        ' five characters. It therefore takes the first branch,
                                        ' with its code in column 1 and its name in column 2.
                                        If ZHB(j, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(j, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ZHB(j, 1)

                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(j, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ZHB(j, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ZHB(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ZHB(j, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ZHB(j, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ZHB(j, 6)
                                        ' Marking the pulled row stops it from being printed again
                                        ' by later values of j in this scan, by later values of i,
                                        ' and by the final check for row i. If j equals i, row i
                                        ' is pulled here, and the check at the end of the scan
                                        ' then finds it already marked.
                                        ZHB(j, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ZHB(j, 8)
                                        If ZHB(j, 9) = "" Or ZHB(j, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ZHB(j, 9)
                                        End If

                                        VV = VV + 1
                                    End If
                                End If
                            End If

                            ' This test sits inside the j loop but fires only on its last pass,
                            ' after every pull for the current key. Row i therefore always follows
                            ' the rows matched to row i - 1. Example: at i = 1001 with a key that
                            ' matches nothing, row 1001 is still printed on the pass j = ZHBKol -
                            ' 1 and takes the next VV.
                            If j = ZHBKol - 1 And ZHB(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                ' Row i has passed no length test here, so its code can be empty
                                ' or short. In that case the name moves into column 1, as on the
                                ' direct path.
                                If ZHB(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ZHB(i, 1)

                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ZHB(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ZHB(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ZHB(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ZHB(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ZHB(i, 6)
                                ' Once row i is marked, the scans for later values of i skip it,
                                ' even when its prefix matches their key.
                                ZHB(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ZHB(i, 8)
                                If ZHB(i, 9) = "" Or ZHB(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ZHB(i, 9)
                                End If

                                ' VV here continues from the last row pulled in this scan, so row
                                ' i is numbered one above that pull.
                                VV = VV + 1
                            End If
                        Next
                    End If
                Next
                ' nomer rises once per printed section, after all of its items, so the next
                ' section header takes the following number. With nomer = 1 on entry and only ZHB
                ' and STAL non-empty, the headers read 1 and 2, their items read 1.x and 2.x, and
                ' the caller gets nomer = 3 back.
                nomer = nomer + 1
            End If

            'Деревянные изделия
            If DEREVOKol <> 0 Then
                ' The DEREVO section is always printed second, right after ZHB, although DEREVO is
                ' the eighth array parameter. The grid order is set by the order of these blocks,
                ' not by the parameter list. Its own VV makes its items start again at .1.
                Dim VV As Integer = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Деревянные изделия"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try

                ' DEREVOKol counts the leading rows of DEREVO that belong to this section. Only
                ' those rows are read or marked.
                For i = 0 To DEREVOKol - 1
                    ' The split is the same as in the first section. Up to 1001 wooden items come
                    ' out in array order, numbered by position. Example: DEREVOKol = 3 with nomer
                    ' = 2 gives 2.1, 2.2 and 2.3 for rows 0, 1 and 2, and none of their codes is
                    ' compared.
                    If Not i > 1000 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                        ' The code is compared to "" directly here. Under Visual Basic string
                        ' comparison a Nothing code equals "", so it also takes the branch that
                        ' moves the name into column 1.
                        If DEREVO(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 1)
                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 6)
                        ' Rows printed on the direct path get the mark as well. So when i reaches
                        ' 1001, every earlier row is already excluded from the grouping scan.
                        DEREVO(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 8)
                        If DEREVO(i, 9) = "" Or DEREVO(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 9)
                        End If

                        VV = VV + 1
                    Else
                        ' j restarts at 0 for every i, so each i past 1000 costs one full pass
                        ' over all DEREVOKol rows. With 1,500 rows that is 499 passes of 1,500
                        ' checks each.
                        For j = 0 To DEREVOKol - 1
                            If DEREVO(j, 7) <> "1" Then
                                If DEREVO(i - 1, 0).Length > 5 And DEREVO(j, 0).Length > 5 Then
                                    ' Example: if row i - 1 has code 12345-A and row j has
                                    ' 12345-B, both are seven characters long and their first five
                                    ' characters agree, so row j is printed next. A code such as
                                    ' 1234-AB differs at the fifth character and is not pulled.
                                    If DEREVO(i - 1, 0).Substring(0, 5) = DEREVO(j, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                                        If DEREVO(j, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(j, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DEREVO(j, 1)
                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(j, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = DEREVO(j, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = DEREVO(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = DEREVO(j, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = DEREVO(j, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = DEREVO(j, 6)
                                        DEREVO(j, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = DEREVO(j, 8)
                                        If DEREVO(j, 9) = "" Or DEREVO(j, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = DEREVO(j, 9)
                                        End If

                                        VV = VV + 1
                                    End If
                                End If
                            End If

                            ' If row i shared the key prefix with row i - 1, it was already pulled
                            ' during this scan and nothing is added here. Otherwise it is printed
                            ' last, after all the pulled rows.
                            If j = DEREVOKol - 1 And DEREVO(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                If DEREVO(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 1)
                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 6)
                                DEREVO(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 8)
                                If DEREVO(i, 9) = "" Or DEREVO(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 9)
                                End If

                                VV = VV + 1
                            End If
                        Next
                    End If
                Next
                ' When ZHBKol is zero and DEREVOKol is not, this is the first section printed and
                ' it takes the entry value of nomer, because the ZHB block did not increment it.
                nomer = nomer + 1
            End If

            '******************************Металлические конструкции****************************************
            If STALKol <> 0 Then
                ' The STAL section is printed third. Its header number depends only on how many
                ' earlier sections had non-zero counts. With nomer = 1 on entry, ZHBKol = 0 and
                ' DEREVOKol = 5, this header reads 2.
                Dim VV As Integer = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Металлические конструкции"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try

                ' Every printed row reads STAL columns up to index 9, so STAL must be
                ' two-dimensional with at least ten columns and at least STALKol rows.
                For i = 0 To STALKol - 1
                    If Not i > 1000 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                        If STAL(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STAL(i, 1)
                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If
                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STAL(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STAL(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STAL(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STAL(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STAL(i, 6)
                        STAL(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STAL(i, 8)
                        If STAL(i, 9) = "" Or STAL(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STAL(i, 9)
                        End If

                        VV = VV + 1
                    Else
                        For j = 0 To STALKol - 1
                            If STAL(j, 7) <> "1" Then
                                If STAL(i - 1, 0).Length > 5 And STAL(j, 0).Length > 5 Then
                                    ' Substring(0, 5) takes characters 0 to 4 and nothing after
                                    ' them. Codes ABCDE-12 and ABCDE-99 therefore match, while
                                    ' ABCDF-12 does not.
                                    If STAL(i - 1, 0).Substring(0, 5) = STAL(j, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                                        If STAL(j, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(j, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STAL(j, 1)
                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(j, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STAL(j, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STAL(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STAL(j, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STAL(j, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STAL(j, 6)
                                        STAL(j, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STAL(j, 8)
                                        If STAL(j, 9) = "" Or STAL(j, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STAL(j, 9)
                                        End If

                                        VV = VV + 1
                                    End If
                                End If
                            End If

                            ' On the last pass of j, row i is printed only if no earlier pull
                            ' marked it, and it gets the next VV after any pulled rows. Example
                            ' with STALKol = 1003 at i = 1002, key taken from row 1001: if row
                            ' 1002 was already pulled at i = 1001, it is marked and this i prints
                            ' nothing.
                            If j = STALKol - 1 And STAL(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                If STAL(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STAL(i, 1)
                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If
                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STAL(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STAL(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STAL(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STAL(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STAL(i, 6)
                                STAL(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STAL(i, 8)
                                If STAL(i, 9) = "" Or STAL(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STAL(i, 9)
                                End If

                                VV = VV + 1
                            End If
                        Next
                    End If
                Next
                ' After this line nomer points at the number the electrical section will use if
                ' ELECTROTKol is non-zero.
                nomer = nomer + 1
            End If
            '*****************************************ЭЛЕКТРОТЕХНИЧЕСКИЕ И ПРОЧЕЕ*********************
            If ELECTROTKol <> 0 Then
                ' The electrical section follows the metal one and has its own VV. Its items
                ' restart at .1 however many rows STAL produced.
                Dim VV As Integer = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Электротехнические изделия и прочее"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try

                For i = 0 To ELECTROTKol - 1
                    ' Indices 0 to 1000 take the direct path here too. For ELECTROTKol up to 1001,
                    ' rows appear in array order without any prefix matching.
                    If Not i > 1000 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                        If ELECTROT(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 1)
                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If
                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 6)
                        ELECTROT(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 8)
                        ' For ELECTROT(i, 9) = Nothing, the comparison with "" already holds under
                        ' Visual Basic rules. Column 10 then gets "" and column 11 gets DBNull,
                        ' just as for an empty string.
                        If ELECTROT(i, 9) = "" Or ELECTROT(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 9)
                        End If

                        VV = VV + 1
                    Else
                        For j = 0 To ELECTROTKol - 1
                            If ELECTROT(j, 7) <> "1" Then
                                ' Only row i - 1 and row j are tested here, not row i. A long code
                                ' on row i does not enable matching when row i - 1 has a short
                                ' code.
                                If ELECTROT(i - 1, 0).Length > 5 And ELECTROT(j, 0).Length > 5 Then
                                    If ELECTROT(i - 1, 0).Substring(0, 5) = ELECTROT(j, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                                        If ELECTROT(j, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(j, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ELECTROT(j, 1)
                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(j, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ELECTROT(j, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ELECTROT(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ELECTROT(j, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ELECTROT(j, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ELECTROT(j, 6)
                                        ELECTROT(j, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ELECTROT(j, 8)
                                        If ELECTROT(j, 9) = "" Or ELECTROT(j, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ELECTROT(j, 9)
                                        End If

                                        VV = VV + 1
                                    End If
                                End If
                            End If

                            ' Row i takes part in the scan like any other unmarked row. If its own
                            ' prefix equals the key, it is pulled at j = i and this final test
                            ' finds it marked.
                            If j = ELECTROTKol - 1 And ELECTROT(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                If ELECTROT(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 1)
                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If
                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 6)
                                ELECTROT(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 8)
                                If ELECTROT(i, 9) = "" Or ELECTROT(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 9)
                                End If

                                VV = VV + 1
                            End If
                        Next
                    End If
                Next
                ' Each section increments nomer exactly once, so the number of headers added in
                ' one call equals the final nomer minus the entry nomer.
                nomer = nomer + 1
            End If
            '*****************************************ЛИНЕЙНАЯ АРМАТУРА******************************************************************
            If ARMKol <> 0 Then
                ' The ARM section is the fifth block printed, although ARM is the second array
                ' parameter, and it is the last block that uses the 1000-row split.
                Dim VV As Integer = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Линейная арматура"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try

                ' As in the four blocks before it, ARMKol must not exceed the rows ARM actually
                ' holds, because every row below ARMKol is indexed.
                For i = 0 To ARMKol - 1
                    If Not i > 1000 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                        If ARM(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ARM(i, 1)
                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If
                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ARM(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ARM(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ARM(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ARM(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ARM(i, 6)
                        ARM(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ARM(i, 8)
                        If ARM(i, 9) = "" Or ARM(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ARM(i, 9)
                        End If

                        VV = VV + 1
                    Else
                        For j = 0 To ARMKol - 1
                            If ARM(j, 7) <> "1" Then
                                ' A row with a code of five characters or fewer, such as AB1,
                                ' cannot be pulled forward by any key. In this branch it appears
                                ' only at its own turn, when i reaches it and the final test
                                ' prints it.
                                If ARM(i - 1, 0).Length > 5 And ARM(j, 0).Length > 5 Then
                                    If ARM(i - 1, 0).Substring(0, 5) = ARM(j, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                        If ARM(j, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(j, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ARM(j, 1)
                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(j, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ARM(j, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ARM(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ARM(j, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ARM(j, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ARM(j, 6)
                                        ARM(j, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ARM(j, 8)
                                        If ARM(j, 9) = "" Or ARM(j, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ARM(j, 9)
                                        End If
                                        VV = VV + 1
                                    End If
                                End If
                            End If

                            ' When the key pulled nothing, this is the only row added for this i.
                            ' VV then moves by exactly one, and the grid order matches array order
                            ' for that row.
                            If j = ARMKol - 1 And ARM(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                If ARM(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ARM(i, 1)
                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If
                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ARM(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ARM(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ARM(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ARM(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ARM(i, 6)
                                ARM(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ARM(i, 8)
                                If ARM(i, 9) = "" Or ARM(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ARM(i, 9)
                                End If

                                VV = VV + 1
                            End If
                        Next
                    End If
                Next
                ' From the next block on, the switch to grouping happens at the second row instead
                ' of at index 1001.
                nomer = nomer + 1
            End If

            '**************************************************************МАТЕРИАЛЫ**********************************************************************
            If MATERKol <> 0 Then
                ' The MATER block numbers its items from .1 again with its own VV, and gets a
                ' header even when every one of its rows has an empty code.
                Dim VV As Integer = 1
                Try

                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Материалы"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try

                For i = 0 To MATERKol - 1
                    ' From this section on, only the first row, i = 0, takes the direct path, and
                    ' grouping applies from the second row. Example: MATERKol = 4 with codes
                    ' AAAAA1, BBBBB1, AAAAA2, CCCCC1. Row 0 prints as n.1. At i = 1 the key AAAAA
                    ' pulls AAAAA2 as n.2, then BBBBB1 follows as n.3. At i = 2 the key BBBBB
                    ' finds nothing and row 2 is marked. At i = 3, CCCCC1 prints as n.4.
                    If i = 0 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                        If MATER(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATER(i, 1)
                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATER(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATER(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATER(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATER(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATER(i, 6)
                        MATER(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATER(i, 8)
                        If MATER(i, 9) = "" Or MATER(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATER(i, 9)
                        End If
                        VV = VV + 1
                    Else
                        ' At i = 1 the scan meets row 0 first, which the direct path already
                        ' marked, so it can never be pulled again.
                        For j = 0 To MATERKol - 1
                            If MATER(j, 7) <> "1" Then
                                ' Codes of 5 characters or fewer never match, even when identical.
                                ' A Nothing code in row i - 1 or in an unmarked row never matches.
                                If MATER(i - 1, 0) IsNot Nothing AndAlso MATER(j, 0) IsNot Nothing AndAlso MATER(i - 1, 0).Length > 5 AndAlso MATER(j, 0).Length > 5 Then
                                    ' The key remains row i - 1 even when that row was printed out
                                    ' of order. In the example above, at i = 3 the key comes from
                                    ' row 2 (AAAAA2), not from BBBBB1, the row printed just
                                    ' before.
                                    If MATER(i - 1, 0).Substring(0, 5) = MATER(j, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                        If MATER(j, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(j, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATER(j, 1)
                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(j, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATER(j, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATER(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATER(j, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATER(j, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATER(j, 6)
                                        MATER(j, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATER(j, 8)
                                        If MATER(j, 9) = "" Or MATER(j, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATER(j, 9)
                                        End If
                                        VV = VV + 1
                                    End If
                                End If
                            End If

                            ' A row pulled during an earlier scan is already marked when i reaches
                            ' it, so the scan for that i can end without adding any row.
                            If j = MATERKol - 1 And MATER(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                If MATER(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATER(i, 1)
                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If
                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATER(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATER(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATER(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATER(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATER(i, 6)
                                MATER(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATER(i, 8)
                                If MATER(i, 9) = "" Or MATER(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATER(i, 9)
                                End If
                                VV = VV + 1
                            End If
                        Next

                    End If
                Next
                ' The MATER block is sixth in the grid, so with all counts non-zero its header
                ' number is the entry nomer plus 5.
                nomer = nomer + 1
            End If

            '**************************************************************************СТАНДАРТНЫЕ ИЗДЕЛИЯ*******************************************************************
            If STANDARTKol <> 0 Then
                ' Like every block, STANDART gets its header only when STANDARTKol is non-zero,
                ' and the header takes the current nomer.
                Dim VV As Integer = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Стандартные изделия"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try

                For i = 0 To STANDARTKol - 1
                    ' With STANDARTKol = 1 the loop runs only for i = 0. A single standard item is
                    ' printed directly, and no scan takes place.
                    If i = 0 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                        If STANDART(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STANDART(i, 1)
                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If
                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STANDART(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STANDART(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STANDART(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STANDART(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STANDART(i, 6)
                        STANDART(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STANDART(i, 8)
                        If STANDART(i, 9) = "" Or STANDART(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STANDART(i, 9)
                        End If
                        VV = VV + 1
                    Else
                        For j = 0 To STANDARTKol - 1
                            If STANDART(j, 7) <> "1" Then
                                ' Both codes need more than 5 characters; a Nothing code never
                                ' matches.
                                If STANDART(i - 1, 0) IsNot Nothing AndAlso STANDART(j, 0) IsNot Nothing AndAlso STANDART(i - 1, 0).Length > 5 AndAlso STANDART(j, 0).Length > 5 Then
                                    ' Example: rows 0 to 3 with codes KLMNO-1, PQRST-1, KLMNO-2,
                                    ' KLMNO-3. At i = 1 the key KLMNO pulls rows 2 and 3 as n.2
                                    ' and n.3, then row 1 follows as n.4. At i = 2 and i = 3
                                    ' everything is already marked, and nothing more is added.
                                    If STANDART(i - 1, 0).Substring(0, 5) = STANDART(j, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                        If STANDART(j, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(j, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STANDART(j, 1)
                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(j, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STANDART(j, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STANDART(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STANDART(j, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STANDART(j, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STANDART(j, 6)
                                        STANDART(j, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STANDART(j, 8)
                                        If STANDART(j, 9) = "" Or STANDART(j, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STANDART(j, 9)
                                        End If
                                        VV = VV + 1
                                    End If
                                End If
                            End If

                            ' Row i is printed here only after every row matching the key of row i
                            ' - 1, so its item number can be larger than i + 1.
                            If j = STANDARTKol - 1 And STANDART(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                If STANDART(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STANDART(i, 1)
                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If
                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STANDART(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STANDART(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STANDART(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STANDART(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STANDART(i, 6)
                                STANDART(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STANDART(i, 8)
                                If STANDART(i, 9) = "" Or STANDART(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STANDART(i, 9)
                                End If

                                VV = VV + 1
                            End If
                        Next
                    End If
                Next
                ' nomer is incremented only after all STANDART rows are written, so a section
                ' header always precedes its own items in the grid.
                nomer = nomer + 1
            End If
            '*************************************ИНСТРУМЕНТ**********************************
            If INSTRUMENTKol <> 0 Then
                ' The INSTRUMENT section is eighth in the grid order, after STANDART and before
                ' SBORUZEL.
                Dim VV As Integer = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Инструмент"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try

                For i = 0 To INSTRUMENTKol - 1
                    ' Only row 0 is printed unconditionally. Every later instrument row passes
                    ' through the scan and the final test below.
                    If i = 0 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                        If INSTRUMENT(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 1)
                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 6)
                        INSTRUMENT(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 8)
                        If INSTRUMENT(i, 9) = "" Or INSTRUMENT(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 9)
                        End If
                        VV = VV + 1
                    Else
                        For j = 0 To INSTRUMENTKol - 1
                            If INSTRUMENT(j, 7) <> "1" Then
                                ' Codes of 5 characters or fewer are never grouped, and neither is
                                ' a Nothing code.
                                If INSTRUMENT(i - 1, 0) IsNot Nothing AndAlso INSTRUMENT(j, 0) IsNot Nothing AndAlso INSTRUMENT(i - 1, 0).Length > 5 AndAlso INSTRUMENT(j, 0).Length > 5 Then
                                    ' Matching compares prefixes of two strings only. Columns 1 to
                                    ' 9 play no part, so two rows with the same prefix but
                                    ' different units or values are still grouped together.
                                    If INSTRUMENT(i - 1, 0).Substring(0, 5) = INSTRUMENT(j, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                                        If INSTRUMENT(j, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(j, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(j, 1)
                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(j, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(j, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(j, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(j, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(j, 6)
                                        INSTRUMENT(j, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(j, 8)
                                        If INSTRUMENT(j, 9) = "" Or INSTRUMENT(j, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(j, 9)
                                        End If
                                        VV = VV + 1
                                    End If
                                End If
                            End If

                            ' Because pulls can only come from row i onward, the rows printed in
                            ' one scan, pulled rows first and row i last, always have indices at
                            ' least i.
                            If j = INSTRUMENTKol - 1 And INSTRUMENT(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                If INSTRUMENT(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 1)
                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If
                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 6)
                                INSTRUMENT(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 8)
                                If INSTRUMENT(i, 9) = "" Or INSTRUMENT(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 9)
                                End If
                                VV = VV + 1
                            End If
                        Next

                    End If
                Next
                ' After the INSTRUMENT block, nomer has advanced once for each of the first eight
                ' sections that had a non-zero count.
                nomer = nomer + 1
            End If

            '****************************************СБОРОЧНЫЕ ЭЛЕМЕНТЫ*****************************************
            If SBORUZELKol <> 0 Then
                ' SBORUZEL is the ninth block printed. With all counts non-zero and nomer = 1 on
                ' entry, its header reads 9.
                Dim VV As Integer = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Сборочный узел"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try

                For i = 0 To SBORUZELKol - 1
                    ' For i = 0 the row is printed regardless of its code, so an empty or short
                    ' first code still appears first in the section.
                    If i = 0 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                        If SBORUZEL(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 1)
                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If
                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 6)
                        SBORUZEL(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 8)
                        If SBORUZEL(i, 9) = "" Or SBORUZEL(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 9)
                        End If
                        VV = VV + 1
                    Else
                        For j = 0 To SBORUZELKol - 1
                            If SBORUZEL(j, 7) <> "1" Then
                                ' Both codes must exceed 5 characters; a Nothing code never
                                ' matches.
                                If SBORUZEL(i - 1, 0) IsNot Nothing AndAlso SBORUZEL(j, 0) IsNot Nothing AndAlso SBORUZEL(i - 1, 0).Length > 5 AndAlso SBORUZEL(j, 0).Length > 5 Then
                                    ' With row 0 coded XYZAB-10 and row 1 coded XYZAB-20, row 1 is
                                    ' pulled at i = 1 during the scan at j = 1. The final test
                                    ' then finds it marked, and the grid order stays 0, 1.
                                    If SBORUZEL(i - 1, 0).Substring(0, 5) = SBORUZEL(j, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)

                                        If SBORUZEL(j, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(j, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = SBORUZEL(j, 1)
                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(j, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = SBORUZEL(j, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = SBORUZEL(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = SBORUZEL(j, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = SBORUZEL(j, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = SBORUZEL(j, 6)
                                        SBORUZEL(j, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = SBORUZEL(j, 8)
                                        If SBORUZEL(j, 9) = "" Or SBORUZEL(j, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = SBORUZEL(j, 9)
                                        End If
                                        VV = VV + 1
                                    End If
                                End If
                            End If

                            ' Only on this last pass is row i itself considered. Scans for earlier
                            ' j never print row i unless its prefix matched the key.
                            If j = SBORUZELKol - 1 And SBORUZEL(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                If SBORUZEL(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 1)
                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If
                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 6)
                                SBORUZEL(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 8)
                                If SBORUZEL(i, 9) = "" Or SBORUZEL(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 9)
                                End If
                                VV = VV + 1
                            End If
                        Next
                    End If
                Next
                ' Only the MATPROKAT block remains after this, so nomer now holds the number its
                ' header will take.
                nomer = nomer + 1
            End If

            '********************************************МЕТАЛЛОПРОКАТ*********************************************************
            If MATPROKATKol <> 0 Then
                ' MATPROKAT is always the last section printed, whatever its position among the
                ' parameters.
                Dim VV As Integer = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Металлопрокат"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try

                For i = 0 To MATPROKATKol - 1
                    ' The first MATPROKAT row is printed directly and marked. It can therefore
                    ' only serve as the key for i = 1 and is never pulled by a later scan.
                    If i = 0 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                        If MATPROKAT(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 1)
                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If
                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 6)
                        MATPROKAT(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 8)
                        If MATPROKAT(i, 9) = "" Or MATPROKAT(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 9)
                        End If
                        VV = VV + 1
                    Else
                        For j = 0 To MATPROKATKol - 1
                            If MATPROKAT(j, 7) <> "1" Then
                                ' Codes of 5 characters or fewer never match; a Nothing code in
                                ' either row never matches.
                                If MATPROKAT(i - 1, 0) IsNot Nothing AndAlso MATPROKAT(j, 0) IsNot Nothing AndAlso MATPROKAT(i - 1, 0).Length > 5 AndAlso MATPROKAT(j, 0).Length > 5 Then
                                    ' With key ABCDE taken from row i - 1, the scan checks every
                                    ' unmarked row from 0 to MATPROKATKol - 1 in turn, so matching
                                    ' rows are added in array order, not in order of how closely
                                    ' they match.
                                    If MATPROKAT(i - 1, 0).Substring(0, 5) = MATPROKAT(j, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                        If MATPROKAT(j, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(j, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATPROKAT(j, 1)
                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(j, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATPROKAT(j, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATPROKAT(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATPROKAT(j, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATPROKAT(j, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATPROKAT(j, 6)
                                        MATPROKAT(j, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATPROKAT(j, 8)
                                        If MATPROKAT(j, 9) = "" Or MATPROKAT(j, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATPROKAT(j, 9)
                                        End If
                                        VV = VV + 1
                                    End If
                                End If
                            End If

                            ' If row i matched nothing and was not pulled earlier, it gets the
                            ' next number here. With MATPROKATKol = 2 and unrelated codes, rows 0
                            ' and 1 come out as n.1 and n.2 in array order.
                            If j = MATPROKATKol - 1 And MATPROKAT(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer) + "." + CStr(VV)
                                If MATPROKAT(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 1)
                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If
                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 6)
                                MATPROKAT(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 8)
                                If MATPROKAT(i, 9) = "" Or MATPROKAT(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 9)
                                End If
                                VV = VV + 1
                            End If
                        Next
                    End If
                Next
                ' After the last block, nomer is one past the final printed section number, and
                ' that is the value the caller receives through ByRef. If every count was zero,
                ' nomer comes back unchanged and the grid gains no rows.
                nomer = nomer + 1
            End If
        Catch ex As Exception
        End Try



    End Sub

End Class

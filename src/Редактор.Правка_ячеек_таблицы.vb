' Revalidates a row of the editor grid whenever one of its cells changes, and rebuilds the row's
' derived text. It checks the project name in column 8, the wire list in column 9 and the support
' in column 10 against the Проект, Провода_Ункомтех and Опора tables of Form1.Database1DataSet1,
' painting failing cells dark red with white text and passing cells white with black text. The
' column of the grid's current cell decides which block runs, and each block sits in its own Try
' so that a failure in one still lets the later blocks run. Wire and support edits also rebuild
' the specification strings in columns 18, 19 and 21 through Form1.SPEC, SPECdop, SPECotv and
' SPECmag. Support and number edits are copied to the "Отв. №" rows at the same coordinates, and
' IZMENENIE is then called for the rows changed. The shared flag koff is set to 1 around
' programmatic writes and back to 0 after them, so the CellValueChanged events those writes raise
' fall through the gate at the top.
Imports System.Text.RegularExpressions
Imports System.Management
Partial Public Class Редактор
    Inherits Form

    ''' <summary>
    ''' e gives the row and column that changed, but most blocks below choose what to do by
    ''' DataGridView1.CurrentCell.ColumnIndex and read other cells through CurrentCell.RowIndex. The
    ''' two usually agree for a user edit. Column 9 and column 11 values are read as "x;y"
    ''' coordinates, ";"-separated wire lists and "^"/"*"-separated spec strings throughout, so any
    ''' change to those formats has to be made in every block here.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ' Whole handler is skipped while koff is nonzero. Every programmatic write below that must
        ' not start another validation pass sets koff to 1 first and back to 0 afterwards. A write
        ' made while koff is 0 goes through this handler again like a user edit.
        If koff = 0 Then
            Try
                ' Only data columns below 30 refresh the row through IZMENENIE here; the checkbox
                ' columns from 30 upwards are handled by the OBORUD and ZNACKI blocks at the end.
                ' VB And evaluates both sides, so POSLKOF is read even when the column test is
                ' false.
                If e.ColumnIndex < 30 And POSLKOF = 0 Then
                    IZMENENIE(e.RowIndex)
                End If
            Catch ex As Exception

            End Try
            Try
                ' Project name block: the edited text in column 8 must equal column 1 of some
                ' Проект row. When it does, the row's wires and support are rechecked against that
                ' project, because a wire or support valid for one project may not be valid for
                ' another.
                If DataGridView1.CurrentCell.ColumnIndex = 8 Then
                    ' i12 is the index of the matching Проект row and is reused below as the
                    ' position in each wire's "^" flag list. With no Проект rows the loop body
                    ' never runs and the cell keeps its old colours.
                    For i12 = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                        If DataGridView1.CurrentCell.Value = Form1.Database1DataSet1.Проект.Rows(i12)(1) Then

                            ' Project found, so column 8 is painted as valid before the wires and
                            ' support are judged; later failures only recolour columns 9 and 10.
                            DataGridView1.CurrentCell.Style.BackColor = Color.White
                            DataGridView1.CurrentCell.Style.ForeColor = Color.Black
                            Dim ZNA = 0
                            ' ZNA = 1 marks a project whose column 3 is exactly "ВЛН 0,4кВ". For
                            ' such projects the support check below compares the leading count in
                            ' the wire text with the support, instead of the number of
                            ' ";"-separated wires.
                            If Form1.Database1DataSet1.Проект.Rows(i12)(3) = "ВЛН 0,4кВ" Then
                                ZNA = 1
                            End If
                            Try
                                'ПРОВЕРКА СОВПАДЕНИЯ ПРОВОДА ИЗ ОПОРЫ И ПРОВОДА ОТВОДЯЩЕЙ ЛИНИИ
                                Dim VIBROPROV As String = ""
                                ' Column 9 holds one or more wires separated by ";", often with a
                                ' space after each separator. An empty part makes Substring(0, 1)
                                ' throw; the Try around this check then ends it, leaving the
                                ' colours set so far.
                                Dim PROVODA() As String = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Split(";")
                                For j12 = 0 To PROVODA.Length - 1
                                    ' Each part is reduced to a plain wire name. A part holding
                                    ' "х(" keeps only what is inside it: "2х(AS 50)" gives IndexOf
                                    ' 1, Remove(0, 1) leaves "х(AS 50)", and the two Replace calls
                                    ' leave "AS 50". A part without "х(" drops its one leading
                                    ' space, so " AS 35" becomes "AS 35".
                                    If PROVODA(j12).Substring(0, 1) = " " Then
                                        If PROVODA(j12).Contains("х(") Then
                                            Dim x13 As Integer = PROVODA(j12).IndexOf("х(")
                                            VIBROPROV = PROVODA(j12).Remove(0, x13).Replace("х(", "").Replace(")", "")
                                        Else
                                            VIBROPROV = PROVODA(j12).Remove(0, 1)
                                        End If
                                    Else
                                        If PROVODA(j12).Contains("х(") Then
                                            Dim x13 As Integer = PROVODA(j12).IndexOf("х(")
                                            VIBROPROV = PROVODA(j12).Remove(0, x13).Replace("х(", "").Replace(")", "")
                                        Else

                                            VIBROPROV = PROVODA(j12)
                                        End If
                                    End If
                                    ' IND is the Проект row whose column 1 equals the row's column
                                    ' 8 text. It stays 0 when no row matches or the lookup throws,
                                    ' so the first project's flag is used in that case.
                                    Dim IND = 0
                                    Try
                                        For i122 = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                            If Form1.Database1DataSet1.Проект.Rows(i122)(1).ToString = DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value Then
                                                IND = i122
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' Wires are looked up one at a time. A red result sets j12 to
                                    ' the last index so that the Next of the wire loop ends it;
                                    ' otherwise the next wire is checked and may overwrite the
                                    ' colours. The row ends white only if every wire passes.
                                    For i13 = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                        Dim COROK5 = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i13)(10).ToString.Split("^")
                                        ' A wire matches when column 1, a space and column 2 of
                                        ' the wire row equal the parsed name, and its column 10
                                        ' flag for this project is "1". Column 10 is a ^-separated
                                        ' list with one entry per Проект row, in row order.
                                        ' Example: "1^0^1" allows the wire for project rows 0 and
                                        ' 2 only. A list shorter than the project index does not
                                        ' allow it.
                                        If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i13)(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i13)(2) = VIBROPROV And IND < COROK5.Length AndAlso COROK5(IND) = "1" Then

                                            ' The same flag list is tested again at i12, the
                                            ' Проект row matched in this block. The wire name
                                            ' already matched, so failing here means the wire
                                            ' exists in the catalogue but is not flagged for this
                                            ' project.
                                            Dim COROK2 = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i13)(10).ToString.Split("^")
                                            If i12 < COROK2.Length AndAlso COROK2(i12) = "1" Then
                                                DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black

                                                Try
                                                    ' First Опора row whose column 1 equals the support
                                                    ' name in column 10 decides the support colours. If
                                                    ' no row carries that name, column 10 keeps the
                                                    ' colour it had.
                                                    For i23 = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                                        If Form1.Database1DataSet1.Опора.Rows(i23)(1) = DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Value Then
                                                            ' Column 11 of the Опора row names the project that
                                                            ' owns the support. A support with the right name
                                                            ' but another owner is painted red with the wire
                                                            ' cell.
                                                            If Form1.Database1DataSet1.Опора.Rows(i23)(11).ToString = DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value Then
                                                                If ZNA = 0 Then
                                                                    ' Support column 3 must equal the number of wire
                                                                    ' parts as text. "AS 50;AS 50; AS 35" splits into 3
                                                                    ' parts, so it needs "3"; "2" paints both cells red.
                                                                    If Form1.Database1DataSet1.Опора.Rows(i23)(3) = CStr(PROVODA.Length) Then
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                    Else
                                                                        ' A column 9 text equal to "Ответвительная линия" is
                                                                        ' exempt from the count check and is painted white
                                                                        ' even when the counts differ.
                                                                        If DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value <> "Ответвительная линия" Then
                                                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                                        Else
                                                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                        End If
                                                                    End If
                                                                Else
                                                                    ' For "ВЛН 0,4кВ" projects the count is the text
                                                                    ' before the first "х" in column 9: "4х(AS 50)"
                                                                    ' gives "4", compared with support column 3. A text
                                                                    ' without "х" is compared whole.
                                                                    Dim STR4 = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Split("х")
                                                                    If Form1.Database1DataSet1.Опора.Rows(i23)(3) = STR4(0) Then
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                    Else
                                                                        If DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value <> "Ответвительная линия" Then
                                                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                                        Else
                                                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                        End If
                                                                    End If
                                                                End If

                                                            Else
                                                                ' Support name found but owned by another project,
                                                                ' so both the wire and the support cell are marked
                                                                ' invalid.
                                                                DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                                DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                                DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                                DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                            End If


                                                            ' Only the first Опора row with the support name is
                                                            ' judged; later rows with the same name are never
                                                            ' looked at.
                                                            Exit For
                                                        End If
                                                    Next
                                                Catch ex As Exception

                                                End Try

                                            Else
                                                ' Wire name found but its flag at i12 is not "1".
                                                ' Both cells go red, and j12 is moved to the last
                                                ' index so no further wire can repaint them white.
                                                DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                j12 = PROVODA.Length - 1
                                            End If
                                            ' Leaves the catalogue loop at the first row whose
                                            ' name and IND flag match, whichever colour that
                                            ' produced, so each wire is judged by one catalogue
                                            ' row only.
                                            Exit For
                                        End If

                                        ' Reaching the last catalogue row without a match means
                                        ' the wire is not in Провода_Ункомтех for this project. A
                                        ' match on the last row never gets here, because the Exit
                                        ' For above runs first.
                                        If i13 = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Then
                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                            j12 = PROVODA.Length - 1
                                        End If
                                    Next
                                Next
                            Catch ex As Exception

                            End Try
                            ' Only the first Проект row with the typed name is used.
                            Exit For
                        End If
                        ' Last Проект row and still no match: the typed project is unknown, so
                        ' columns 8, 9 and 10 all go red. VB And evaluates both sides, so the
                        ' comparison runs even on earlier rows, where it has no effect.
                        If i12 = Form1.Database1DataSet1.Проект.Rows.Count - 1 And DataGridView1.CurrentCell.Value <> Form1.Database1DataSet1.Проект.Rows(i12)(1) Then
                            DataGridView1.CurrentCell.Style.BackColor = Color.DarkRed
                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                            DataGridView1.CurrentCell.Style.ForeColor = Color.White
                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try
            Try
                ' Wire block: runs when the wire list in column 9 is edited. It repeats the wire
                ' and support check for the row's current project, then rebuilds the row's spec
                ' strings from the new wires.
                If DataGridView1.CurrentCell.ColumnIndex = 9 Then
                    ' ZNA is local to this block and is set only when the row's project is found.
                    ' It is read again by the spec rebuild below, after the project loop has
                    ' finished.
                    Dim ZNA = 0
                    For i12 = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                        ' The project comes from column 8 of the same row, not from the edited
                        ' cell. An unknown project leaves the colours unchanged but still lets the
                        ' spec rebuild run.
                        If DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value = Form1.Database1DataSet1.Проект.Rows(i12)(1) Then
                            If Form1.Database1DataSet1.Проект.Rows(i12)(3) = "ВЛН 0,4кВ" Then
                                ZNA = 1
                            End If
                            Dim VIBROPROV As String = ""
                            'ПРОВЕРКА СОВПАДЕНИЯ ПРОВОДА ИЗ ОПОРЫ И ПРОВОДА ОТВОДЯЩЕЙ ЛИНИИ
                            Dim PROVODA() As String = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Split(";")
                            ' Wire parts are parsed exactly as in the project block: text inside
                            ' "х(" is kept, otherwise one leading space is dropped.
                            For j12 = 0 To PROVODA.Length - 1
                                If PROVODA(j12).Substring(0, 1) = " " Then
                                    If PROVODA(j12).Contains("х(") Then
                                        Dim x13 As Integer = PROVODA(j12).IndexOf("х(")
                                        VIBROPROV = PROVODA(j12).Remove(0, x13).Replace("х(", "").Replace(")", "")
                                    Else
                                        VIBROPROV = PROVODA(j12).Remove(0, 1)
                                    End If
                                Else
                                    If PROVODA(j12).Contains("х(") Then
                                        Dim x13 As Integer = PROVODA(j12).IndexOf("х(")
                                        VIBROPROV = PROVODA(j12).Remove(0, x13).Replace("х(", "").Replace(")", "")
                                    Else

                                        VIBROPROV = PROVODA(j12)
                                    End If
                                End If
                                ' IND and i12 both point at the row's project here, so the two
                                ' flag tests below read the same list entry.
                                Dim IND = 0
                                Try
                                    For i122 = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                        If Form1.Database1DataSet1.Проект.Rows(i122)(1).ToString = DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value Then
                                            IND = i122
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                For i13 = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                    Dim COROK5 = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i13)(10).ToString.Split("^")
                                    ' Match rule as in the project block: catalogue columns 1 and
                                    ' 2 joined by one space must equal the parsed name, with a "1"
                                    ' flag for the project.
                                    If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i13)(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i13)(2) = VIBROPROV And IND < COROK5.Length AndAlso COROK5(IND) = "1" Then

                                        Dim COROK2 = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i13)(10).ToString.Split("^")
                                        ' Name matched but not allowed for this project: both
                                        ' cells go red, and j12 is moved to the end so the
                                        ' remaining wires are not checked.
                                        If i12 < COROK2.Length AndAlso COROK2(i12) = "1" Then
                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black

                                            Try
                                                For i23 = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                                    If Form1.Database1DataSet1.Опора.Rows(i23)(1) = DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Value Then
                                                        If Form1.Database1DataSet1.Опора.Rows(i23)(11).ToString = DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value Then
                                                            If ZNA = 0 Then
                                                                If Form1.Database1DataSet1.Опора.Rows(i23)(3) = CStr(PROVODA.Length) Then
                                                                    DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                    DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                Else
                                                                    ' In this block the "Ответвительная линия" exemption
                                                                    ' is read from column 7 of the row, while the
                                                                    ' project block reads it from column 9.
                                                                    If DataGridView1(7, DataGridView1.CurrentCell.RowIndex).Value <> "Ответвительная линия" Then
                                                                        DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                                        DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                                    Else

                                                                        DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                        DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                    End If
                                                                End If
                                                            Else
                                                                ' "ВЛН 0,4кВ" projects compare the digits before the
                                                                ' first "х" in the wire text with support column 3,
                                                                ' as in the project block.
                                                                Dim STR4 = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Split("х")
                                                                If Form1.Database1DataSet1.Опора.Rows(i23)(3) = STR4(0) Then
                                                                    DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                    DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                Else
                                                                    If DataGridView1(7, DataGridView1.CurrentCell.RowIndex).Value <> "Ответвительная линия" Then
                                                                        DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                                        DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                                    Else

                                                                        DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                        DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                                    End If
                                                                End If
                                                            End If

                                                        Else
                                                            ' Support exists under this name but column 11 names
                                                            ' another project, so wires and support are both
                                                            ' marked invalid.
                                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                        End If


                                                        ' The first Опора row with the support name settles
                                                        ' the support colours, as in the project block.
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try

                                        Else
                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                            DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                            j12 = PROVODA.Length - 1
                                        End If
                                        Exit For
                                    End If

                                    ' No catalogue row matched this wire, so it is marked invalid
                                    ' and the remaining wires are skipped.
                                    If i13 = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Then
                                        DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                        DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                        DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                        j12 = PROVODA.Length - 1
                                    End If
                                Next
                            Next
                            ' Wire check done for the first project row with the row's name; the
                            ' spec rebuild below runs whether or not a project was found.
                            Exit For
                        End If
                    Next

                    ' Column 25 chooses the rebuild. Rows whose type is neither "3. Ответвление"
                    ' nor "6. Ответвление (без выноски провода)" rebuild the support spec in
                    ' column 18 and the extra spec in column 21. The two branch types rebuild
                    ' column 21 and the cable list in column 19 instead.
                    If DataGridView1(25, DataGridView1.CurrentCell.RowIndex).Value <> "3. Ответвление" And DataGridView1(25, DataGridView1.CurrentCell.RowIndex).Value <> "6. Ответвление (без выноски провода)" Then
                        Try
                            ' A column 18 of "0" or "" means the row has no support spec, and
                            ' nothing is rebuilt for it. An exception anywhere in this Try also
                            ' skips the IZMENENIE call at its end.
                            If DataGridView1(18, DataGridView1.CurrentCell.RowIndex).Value <> "0" And DataGridView1(18, DataGridView1.CurrentCell.RowIndex).Value <> "" Then
                                For i12ads = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                    If Form1.Database1DataSet1.Опора.Rows(i12ads)(1) = DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Value And Form1.Database1DataSet1.Опора.Rows(i12ads)(11).ToString = DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value Then
                                        ' The spec is built from the first Опора row matching both
                                        ' the support name (column 10) and the project (column 8).
                                        ' Its columns 12, 4 and 5 are "^"-separated lists, and
                                        ' only their first entries go into the spec text.
                                        Dim Kolvo = Form1.Database1DataSet1.Опора.Rows(i12ads)(12).ToString.Split("^")
                                        Dim SECHENIE = Form1.Database1DataSet1.Опора.Rows(i12ads)(4).ToString.Split("^")
                                        Dim Matereial = Form1.Database1DataSet1.Опора.Rows(i12ads)(5).ToString.Split("^")
                                        ' NAZ is a "*"-separated record: first entry of column 4,
                                        ' first entry of column 5, the unit "шт." and the first
                                        ' entry of column 12. For example "A*B*шт.*2".
                                        Dim NAZ = SECHENIE(0) + "*" + Matereial(0) + "*шт." + "*" + Kolvo(0)

                                        Dim KOLVIBROS = 0
                                        Try
                                            Dim nazFields() = NAZ.Split("*")
                                            ' KOLVIBROS counts three fields per item. The
                                            ' four-field record above gives 4 / 3 = 1.33, which
                                            ' CInt rounds to 1; a record with six fields gives 2.
                                            KOLVIBROS = CInt(nazFields.Length / 3)
                                        Catch ex As Exception

                                        End Try

                                        Dim PROVODA As String
                                        ' Wire text for the spec with every "3х(" and ")" removed.
                                        ' For "ВЛН 0,4кВ" projects anything still wrapped in
                                        ' another "х(" is cut to its content, so "4х(AS 50)"
                                        ' becomes "AS 50".
                                        PROVODA = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Replace("3х(", "").Replace(")", "")
                                        If ZNA = 1 Then
                                            If PROVODA.Contains("х(") Then
                                                Dim x13 As Integer = PROVODA.IndexOf("х(")
                                                PROVODA = PROVODA.Remove(0, x13).Replace("х(", "").Replace(")", "")
                                            End If
                                        End If
                                        Dim NUMER = ""
                                        Dim NUMER2 = ""
                                        ' Column 12 lists of exactly four entries carry no extra
                                        ' cable data. A longer list is read at index 5 only when
                                        ' NOVIYBlock is above 0; that entry is passed on, prefixed
                                        ' with "*", only when its own "*" field count differs from
                                        ' KOLVIBROS. A list of five entries throws on index 5 and
                                        ' ends this rebuild.
                                        If Kolvo.Length <> 4 And NOVIYBlock > 0 Then
                                            If Kolvo(5) <> "" Then
                                                Dim MASCabels() As String = Kolvo(5).Split("*")
                                                If MASCabels.Length <> KOLVIBROS Then
                                                    NUMER2 = "*" + Kolvo(5)
                                                End If
                                            End If
                                        End If
                                        ' NAZ, PROVODA and both NUMER strings are handed to
                                        ' Form1.SPEC, and the NAZ held after it returns is what
                                        ' column 18 receives.
                                        Form1.SPEC(NAZ, PROVODA, NUMER, NUMER2)
                                        ' koff is raised so that writing the rebuilt spec does not
                                        ' start another validation pass through this handler.
                                        koff = 1
                                        DataGridView1(18, DataGridView1.CurrentCell.RowIndex).Value = NAZ
                                        koff = 0
                                        ' Tags on columns 11 and 13 carry side data with the spec:
                                        ' NUMER2 on column 11, and the column 12 list's index 4
                                        ' entry on column 13, reset to "" when that entry is
                                        ' missing or empty.
                                        DataGridView1(11, DataGridView1.CurrentCell.RowIndex).Tag = NUMER2
                                        DataGridView1(13, DataGridView1.CurrentCell.RowIndex).Tag = ""
                                        If Kolvo.Length <> 4 Then
                                            If Kolvo(4) <> "" Then
                                                DataGridView1(13, DataGridView1.CurrentCell.RowIndex).Tag = Kolvo(4)
                                            End If
                                        End If
                                        koff = 0
                                        Exit For
                                    End If
                                Next
                            End If

                            ' The row is refreshed only when the rebuild above finished without an
                            ' exception, since this call sits inside the same Try.
                            Try
                                IZMENENIE(e.RowIndex)
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try
                        Try
                            ' Column 21 holds "^"-separated extra items. Each item's first "*"
                            ' field is "key;n", where n is the 1-based position of a wire in
                            ' column 9. "0" or "" means there are none.
                            If DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value <> "0" And DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value <> "" Then
                                For i12ads = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                    If Form1.Database1DataSet1.Опора.Rows(i12ads)(1) = DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Value And Form1.Database1DataSet1.Опора.Rows(i12ads)(11).ToString = DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value Then
                                        Dim SPECDOPSTR = ""
                                        ' The current column 21 text supplies only the keys and
                                        ' wire positions; every other field is taken fresh from
                                        ' the support's column 16 templates.
                                        Dim PROVOD() As String = DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value.Split("^")
                                        For i120 = 0 To PROVOD.Length - 1
                                            Dim MAS4() = PROVOD(i120).Split("*")
                                            Dim PROV() = MAS4(0).Split(";")
                                            ' Column 16 of the support holds "^"-separated
                                            ' templates whose first "*" field is the key. A column
                                            ' 21 item whose key has no template is dropped from
                                            ' the rebuilt text.
                                            Dim MAS3() = CStr(Form1.Database1DataSet1.Опора.Rows(i12ads)(16)).Split("^")
                                            For o1 = 0 To MAS3.Length - 1
                                                Dim MAS5() = MAS3(o1).Split("*")
                                                If PROV(0) = MAS5(0) Then
                                                    ' Item "K;2*old" and template "K*x*y" give
                                                    ' "K;2*x*y": the key and wire position come from the
                                                    ' grid, the rest from the template.
                                                    MAS3(o1) = MAS5(0) + ";" + PROV(1) + "*" + MAS3(o1).Remove(0, MAS3(o1).IndexOf("*") + 1)
                                                    ' Position n picks the nth ";" part of the wire text
                                                    ' with "3х(" and ")" removed, with one leading space
                                                    ' dropped. For "AS 50; AS 35", n = 2 gives "AS 35".
                                                    ' An n beyond the list throws, and the whole column
                                                    ' 21 rebuild and its IZMENENIE call are skipped.
                                                    Dim PRG = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Replace("3х(", "").Replace(")", "").Split(";")
                                                    If PRG(CInt(PROV(1)) - 1).StartsWith(" ") Then
                                                        PRG(CInt(PROV(1)) - 1) = PRG(CInt(PROV(1)) - 1).Remove(0, 1)
                                                    End If
                                                    Dim PROVPRG = PRG(CInt(PROV(1)) - 1)

                                                    If ZNA = 1 Then
                                                        If PROVPRG.Contains("х(") Then
                                                            Dim x13 As Integer = PROVPRG.IndexOf("х(")
                                                            PROVPRG = PROVPRG.Remove(0, x13).Replace("х(", "").Replace(")", "")
                                                        End If
                                                    End If


                                                    Dim NUMER2 = ""
                                                    ' Form1.SPECdop receives the rebuilt item and its
                                                    ' wire, and whatever the item holds after the call
                                                    ' is appended to the new column 21 text.
                                                    Form1.SPECdop(MAS3(o1), PROVPRG, NUMER2)
                                                    ' SPECDOPSTR starts empty and items are joined with
                                                    ' "^", so one matching item gives no separator at
                                                    ' all.
                                                    If SPECDOPSTR = "" Then
                                                        SPECDOPSTR = MAS3(o1)
                                                    Else
                                                        SPECDOPSTR = SPECDOPSTR + "^" + MAS3(o1)
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                        koff = 1
                                        ' Rewrites column 21 with only the items that found a
                                        ' template, with koff raised so the write is not validated
                                        ' again.
                                        DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value = SPECDOPSTR
                                        koff = 0
                                        Exit For
                                    End If
                                Next

                                Try
                                    ' Called only when column 21 had items, after the rebuilt text
                                    ' is stored.
                                    IZMENENIE(e.RowIndex)
                                Catch ex As Exception

                                End Try
                            End If
                        Catch ex As Exception

                        End Try

                    Else

                        Try
                            ' Branch rows rebuild column 21 in the same way, except that each item
                            ' is given the whole wire text rather than one wire picked by
                            ' position.
                            If DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value <> "0" And DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value <> "" Then
                                For i12ads = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                    If Form1.Database1DataSet1.Опора.Rows(i12ads)(1) = DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Value And Form1.Database1DataSet1.Опора.Rows(i12ads)(11).ToString = DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value Then
                                        Dim SPECDOPSTR = ""
                                        Dim PROVOD() As String = DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value.Split("^")
                                        For i120 = 0 To PROVOD.Length - 1
                                            Dim MAS4() = PROVOD(i120).Split("*")
                                            Dim PROV() = MAS4(0).Split(";")
                                            Dim MAS3() = CStr(Form1.Database1DataSet1.Опора.Rows(i12ads)(16)).Split("^")
                                            For o1 = 0 To MAS3.Length - 1
                                                Dim MAS5() = MAS3(o1).Split("*")
                                                If PROV(0) = MAS5(0) Then
                                                    MAS3(o1) = MAS5(0) + ";" + PROV(1) + "*" + MAS3(o1).Remove(0, MAS3(o1).IndexOf("*") + 1)
                                                    ' The full column 9 text, with "3х(" and ")"
                                                    ' removed, goes to SPECdop for every item. The
                                                    ' position n in the key is kept in the text but not
                                                    ' used to pick a wire here.
                                                    Dim PRG = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Replace("3х(", "").Replace(")", "")
                                                    If ZNA = 1 Then
                                                        If PRG.Contains("х(") Then
                                                            Dim x13 As Integer = PRG.IndexOf("х(")
                                                            PRG = PRG.Remove(0, x13).Replace("х(", "").Replace(")", "")
                                                        End If
                                                    End If


                                                    Dim NUMER2 = ""
                                                    Form1.SPECdop(MAS3(o1), PRG, NUMER2)
                                                    If SPECDOPSTR = "" Then
                                                        SPECDOPSTR = MAS3(o1)
                                                    Else
                                                        SPECDOPSTR = SPECDOPSTR + "^" + MAS3(o1)
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                        koff = 1
                                        ' Stores the rebuilt extra items for the branch row
                                        ' without starting another validation pass.
                                        DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value = SPECDOPSTR
                                        koff = 0
                                        Exit For
                                    End If
                                Next

                                Try
                                    IZMENENIE(e.RowIndex)
                                Catch ex As Exception

                                End Try
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            ' Column 19 holds "^"-separated cable records of the branch row, each
                            ' "type*key;n*field*section". "" or "0" means there are none.
                            If DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Value <> "" And DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Value <> "0" Then
                                For i12ads = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                    If Form1.Database1DataSet1.Опора.Rows(i12ads)(1) = DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Value And Form1.Database1DataSet1.Опора.Rows(i12ads)(11).ToString = DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value Then
                                        ' CABELIOT keeps the original cable text so that it can be
                                        ' restored if rebuilding any record fails.
                                        Dim CABELIOT As String = DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Value
                                        Dim MAS2() As String = DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Value.Split("^")
                                        koff = 1
                                        ' Column 19 is emptied first because the loop rebuilds it
                                        ' by appending one record at a time.
                                        DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Value = ""
                                        koff = 0
                                        Try
                                        For i146 = 0 To MAS2.Length - 1
                                            Dim NAZ5 = ""
                                            Dim MAS3() = MAS2(i146).Split("*")
                                            ' The second field of a record, "key;n", gives in n
                                            ' the 1-based position of a wire in column 24. A
                                            ' record with fewer than two fields throws, and the
                                            ' saved text is restored.
                                            Dim PROV() = MAS3(1).Split(";")
                                            ' Support column 12 is a "^"-separated list whose
                                            ' entries 1, 2 and 3 are the sections used for records
                                            ' starting with "1ф", "3ф" and "3м". A record with
                                            ' none of these prefixes keeps an empty section.
                                            Dim SECHENIE = Form1.Database1DataSet1.Опора.Rows(i12ads)(12).ToString.Split("^")
                                            Dim CABELI = ""
                                            Dim OTOPL = 0
                                            ' The record prefix picks both the section and the
                                            ' spec routine: "1ф" and "3ф" go to SPECotv, "3м" sets
                                            ' OTOPL to 1 and goes to SPECmag.
                                            If MAS2(i146).StartsWith("1ф") Then
                                                CABELI = SECHENIE(1)
                                                OTOPL = 0
                                            End If
                                            If MAS2(i146).StartsWith("3ф") Then
                                                CABELI = SECHENIE(2)
                                                OTOPL = 0
                                            End If
                                            If MAS2(i146).StartsWith("3м") Then
                                                CABELI = SECHENIE(3)
                                                OTOPL = 1
                                            End If

                                            Dim PROVPRG = ""
                                            ' The wire for the cable comes from column 24, not
                                            ' column 9: its ";" parts with "3х(" and ")" removed,
                                            ' one leading space dropped, picked by n. For "AS 50;
                                            ' AS 35" and n = 2 that is "AS 35".
                                            Dim PRG = DataGridView1(24, DataGridView1.CurrentCell.RowIndex).Value.ToString.Replace("3х(", "").Replace(")", "").Split(";")
                                            If PRG(CInt(PROV(1)) - 1).StartsWith(" ") Then
                                                PRG(CInt(PROV(1)) - 1) = PRG(CInt(PROV(1)) - 1).Remove(0, 1)
                                            End If
                                            PROVPRG = PRG(CInt(PROV(1)) - 1)
                                            Dim PROVOTV As String = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value

                                            ' The first three fields of the old record are kept
                                            ' and its last field is replaced by the section:
                                            ' "1ф*K;2*z*old" becomes "1ф*K;2*z*" followed by
                                            ' column 12 entry 1.
                                            CABELI = MAS3(0) + "*" + MAS3(1) + "*" + MAS3(2) + "*" + CABELI
                                            ' The spec routine receives the record with the branch
                                            ' wire in column 24 and the branch line text in column
                                            ' 9, and the record it leaves is what gets stored.
                                            If OTOPL = 0 Then
                                                Form1.SPECotv(CABELI, PROVPRG, PROVOTV)
                                            Else
                                                Form1.SPECmag(CABELI, PROVPRG, PROVOTV)
                                            End If

                                            NAZ5 = CABELI
                                            koff = 1
                                            ' The first rebuilt record replaces the emptied text;
                                            ' later ones are appended after "^".
                                            If DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Value = "" Then
                                                DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Value = NAZ5
                                            Else
                                                DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Value = DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Value + "^" + NAZ5
                                            End If
                                            koff = 0
                                        Next
                                        Catch ex As Exception
                                            ' Any failure while rebuilding puts the whole original
                                            ' cable text back, so a partly rebuilt list is never
                                            ' kept.
                                            koff = 1
                                            DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Value = CABELIOT
                                            koff = 0
                                        End Try


                                        Exit For
                                    End If
                                Next
                                Try
                                    IZMENENIE(e.RowIndex)
                                Catch ex As Exception

                                End Try
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Catch ex As Exception

            End Try
            Try
                ' Support block: runs when column 10 changes. It checks the support against the
                ' project and the wires, fills columns 14 and 15 from the support row, rebuilds
                ' the spec strings, updates the branch rows at the same place and reads the cable
                ' tag from the document's custom data.
                If DataGridView1.CurrentCell.ColumnIndex = 10 Then
                    Dim ZNA = 0
                    ' Opora rows are scanned for the typed name. The first one found decides the
                    ' result, and reaching the last row without a match paints the support red.
                    For i12 = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                        If Form1.Database1DataSet1.Опора.Rows(i12)(1) = DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Value Then
                            If Form1.Database1DataSet1.Опора.Rows(i12)(11).ToString = DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value Then
                                ' STR3 reads column 9 of e.RowIndex, while the rest of the block
                                ' uses CurrentCell.RowIndex; its part count is the wire count
                                ' tested against the support.
                                Dim STR3() = DataGridView1(9, e.RowIndex).Value.ToString.Split(";")
                                Dim IND11 = 0
                                ' IND11 is the Проект row named in column 8, used as the position
                                ' in each wire's flag list; ZNA = 1 when that project is "ВЛН
                                ' 0,4кВ". Both stay 0 when the project is not found.
                                For i122 = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                    If DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value = Form1.Database1DataSet1.Проект.Rows(i122)(1) Then
                                        If Form1.Database1DataSet1.Проект.Rows(i122)(3) = "ВЛН 0,4кВ" Then
                                            ZNA = 1
                                        End If
                                        IND11 = i122
                                        Exit For
                                    End If
                                Next
                                ' VB And binds tighter than Or, so the test is (count matches And
                                ' ZNA = 0) Or ZNA = 1 Or column 2 is "Отв. №". Supports of "ВЛН
                                ' 0,4кВ" projects and branch rows always pass here; others pass
                                ' only when support column 3 equals the wire count, such as "3"
                                ' for three wires.
                                If Form1.Database1DataSet1.Опора.Rows(i12)(3) = CStr(STR3.Length) And ZNA = 0 Or ZNA = 1 Or DataGridView1(2, DataGridView1.CurrentCell.RowIndex).Value = "Отв. №" Then
                                    DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                    DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                    ' The wire check here only recolours column 9, and its
                                    ' failures never reach the support fill below.
                                    Try
                                        Dim PROVODOTV = ""
                                        Dim ZZ() As String = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Split(";")
                                        ' One leading space is dropped from each wire; only "ВЛН
                                        ' 0,4кВ" projects also cut the name down to the text
                                        ' inside "х(".
                                        For i13 = 0 To ZZ.Length - 1
                                            If ZZ(i13).Substring(0, 1) = " " Then
                                                PROVODOTV = ZZ(i13).Remove(0, 1)
                                            Else
                                                PROVODOTV = ZZ(i13)
                                            End If
                                            If ZNA = 1 Then

                                                If PROVODOTV.Contains("х(") Then
                                                    Dim x13 As Integer = PROVODOTV.IndexOf("х(")
                                                    PROVODOTV = PROVODOTV.Remove(0, x13).Replace("х(", "").Replace(")", "")
                                                End If

                                            End If

                                            ' Catalogue lookup under the same rule as the wire
                                            ' blocks, using IND11 as the flag position.
                                            For i123 = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                Dim COROK5 = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i123)(10).ToString.Split("^")
                                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i123)(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i123)(2) = PROVODOTV And IND11 < COROK5.Length AndAlso COROK5(IND11) = "1" Then
                                                    DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                    DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                                    ' A match sets i13 to the last index, and the last
                                                    ' catalogue row without one does the same, so either
                                                    ' result ends the wire loop after its first wire.
                                                    ' Only the first wire in column 9 decides the colour
                                                    ' here.
                                                    i13 = ZZ.Length - 1
                                                    Exit For
                                                End If
                                                If i123 = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Then
                                                    DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                    DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                    i13 = ZZ.Length - 1
                                                End If
                                            Next
                                        Next

                                        ' For "ВЛН 0,4кВ" projects the digits before the first "х"
                                        ' of column 9 must equal support column 3. "4х(AS 50)"
                                        ' against "3" paints columns 9, 10, 14 and 15 red.
                                        If ZNA = 1 Then
                                            Dim wireMarkParts = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Split("х")
                                            If Form1.Database1DataSet1.Опора.Rows(i12)(3) <> wireMarkParts(0) Then
                                                DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                                DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                                DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' koff stays raised over the whole fill, so the writes to
                                        ' columns 14 and 15 do not trigger validation.
                                        koff = 1
                                        Dim vid As String = ""
                                        Try
                                            ' Support column 8 is a "^"-separated list, and only
                                            ' its first entry is used. Column 5 holds the support
                                            ' type code tested below. Column 18 holds an optional
                                            ' "code*value" pair, or a lone code, that picks what
                                            ' goes into columns 14 and 15.
                                            Dim TranCHVID = Form1.Database1DataSet1.Опора.Rows(i12)(8).ToString.Split("^")
                                            ' VB Or does not short-circuit, so CDbl runs even when
                                            ' the value is "1". A non-numeric value throws, which
                                            ' skips the fill and the Tag write, while the white
                                            ' colouring after this Try still runs.
                                            If Form1.Database1DataSet1.Опора.Rows(i12)(5) = "1" Or CDbl(Form1.Database1DataSet1.Опора.Rows(i12)(5)) > 3 Then
                                                ' Type "1" or above 3: an empty column 18 sets both
                                                ' cells to "0". A pair "0*v" or "1*v" puts v in
                                                ' column 14, "2*…" gives "0" in both, "4*…" puts
                                                ' column 8 entry 0 in column 14, and "5*…" puts it
                                                ' in both.
                                                If Form1.Database1DataSet1.Опора.Rows(i12)(18) = "" Then
                                                    DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                    DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"

                                                Else
                                                    Dim MAS11() As String = Form1.Database1DataSet1.Опора.Rows(i12)(18).Split("*")
                                                    If MAS11.Length = 2 Then
                                                        If MAS11(0) = "0" Then
                                                            vid = "0"
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = MAS11(1)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                        End If
                                                        If MAS11(0) = "1" Then
                                                            vid = "1"
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = MAS11(1)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                        End If
                                                        If MAS11(0) = "2" Then
                                                            vid = "2"
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                        End If
                                                        If MAS11(0) = "4" Then
                                                            vid = "4"
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(0)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                        End If
                                                        If MAS11(0) = "5" Then
                                                            vid = "5"
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(0)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(0)
                                                        End If
                                                    Else
                                                        If MAS11(0) = "3" Then
                                                            vid = "3"
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(0)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            ' Type "2": an empty column 18 gives column 8 entry 0
                                            ' and "0". Code 4 does the same, 8 puts the pair's
                                            ' value in column 15, and 9 copies entry 0 into both.
                                            ' A lone 3 or 10 gives entry 0 and "0".
                                            If Form1.Database1DataSet1.Опора.Rows(i12)(5) = "2" Then
                                                If Form1.Database1DataSet1.Опора.Rows(i12)(18) = "" Then
                                                    DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(0)
                                                    DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                Else
                                                    Dim MAS11() As String = Form1.Database1DataSet1.Опора.Rows(i12)(18).Split("*")
                                                    If MAS11.Length = 2 Then
                                                        If MAS11(0) = "4" Then
                                                            vid = "4"
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(0)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                        End If
                                                        ' Worked case: type "2", column 18 "8*150" and
                                                        ' column 8 "400^500" give "400" in column 14, "150"
                                                        ' in column 15 and Tag "8".
                                                        If MAS11(0) = "8" Then
                                                            vid = "8"
                                                            Dim zzz1 = 0
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = MAS11(1)
                                                        End If
                                                        If MAS11(0) = "9" Then
                                                            vid = "9"
                                                            Dim zzz1 = 0
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                        End If
                                                    Else
                                                        If MAS11(0) = "3" Then
                                                            vid = "3"
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(0)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                        End If
                                                        If MAS11(0) = "10" Then
                                                            vid = "10"
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(0)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            ' Type "3": an empty column 18 uses column 8 entry 0
                                            ' for both cells. If that entry holds "a*b", b goes to
                                            ' column 14 and a to column 15, so "120*95" gives "95"
                                            ' and "120".
                                            If Form1.Database1DataSet1.Опора.Rows(i12)(5) = "3" Then
                                                If Form1.Database1DataSet1.Опора.Rows(i12)(18) = "" Then
                                                    Dim zzz1 = 0
                                                    If TranCHVID(zzz1).Contains("*") = False Then
                                                        DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                        DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                    Else
                                                        Dim MaermasNEOB() = TranCHVID(zzz1).Split("*")
                                                        DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = MaermasNEOB(1)
                                                        DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = MaermasNEOB(0)
                                                    End If
                                                Else
                                                    Dim MAS11() As String = Form1.Database1DataSet1.Опора.Rows(i12)(18).Split("*")
                                                    If MAS11.Length = 2 Then
                                                        If MAS11(0) = "5" Then
                                                            vid = "5"
                                                            Dim zzz1 = 0
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = "0"

                                                        End If
                                                        If MAS11(0) = "8" Then
                                                            vid = "8"
                                                            Dim zzz1 = 0
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = MAS11(1)
                                                        End If
                                                        If MAS11(0) = "9" Then
                                                            vid = "9"
                                                            Dim zzz1 = 0
                                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                        End If
                                                        ' Code 7 in a pair, and a lone code 6 below, fill
                                                        ' both cells the same way as an empty column 18 for
                                                        ' type "3", including the "a*b" split.
                                                        If MAS11(0) = "7" Then
                                                            Dim zzz1 = 0
                                                            vid = "7"
                                                            If TranCHVID(zzz1).Contains("*") = False Then
                                                                DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                                DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                            Else
                                                                Dim MaermasNEOB() = TranCHVID(zzz1).Split("*")
                                                                DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = MaermasNEOB(1)
                                                                DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = MaermasNEOB(0)
                                                            End If
                                                        End If
                                                    Else
                                                        If MAS11(0) = "6" Then
                                                            Dim zzz1 = 0
                                                            vid = "6"
                                                            If TranCHVID(zzz1).Contains("*") = False Then
                                                                DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                                DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = TranCHVID(zzz1)
                                                            Else
                                                                Dim MaermasNEOB() = TranCHVID(zzz1).Split("*")
                                                                DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Value = MaermasNEOB(1)
                                                                DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Value = MaermasNEOB(0)
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            ' The code that was applied is stored in column 14's
                                            ' Tag for later use. It stays "" when no code matched,
                                            ' and then columns 14 and 15 keep their previous
                                            ' values.
                                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Tag = vid
                                        Catch ex As Exception

                                        End Try
                                        ' Columns 14 and 15 are shown as valid once the fill is
                                        ' tried, even when it failed part way or matched no code.
                                        DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                        DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black

                                        DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                        DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.Black
                                        koff = 0
                                    Catch ex As Exception

                                    End Try
                                Else
                                    ' Support fails the count check, so the wires, the support and
                                    ' its two derived cells are all marked red.
                                    DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                    DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                    DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                    DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                    DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                    DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                    DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                    DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White

                                End If
                            Else
                                ' Support name found but column 11 names another project.
                                DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                                DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                                DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                            End If
                            Exit For
                        End If
                        ' No Опора row carries the typed name. Only the last iteration can get
                        ' here, because any earlier match leaves the loop through the Exit For
                        ' above.
                        If i12 = Form1.Database1DataSet1.Опора.Rows.Count - 1 And Form1.Database1DataSet1.Опора.Rows(i12)(1) <> DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Value Then
                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                            DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                            DataGridView1(14, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.DarkRed
                            DataGridView1(15, DataGridView1.CurrentCell.RowIndex).Style.ForeColor = Color.White
                        End If
                    Next
                    Try
                        ' Unlike the wire block, only "0" stops the rebuild here, so an empty
                        ' column 18 is rebuilt from the newly chosen support.
                        If DataGridView1(18, DataGridView1.CurrentCell.RowIndex).Value <> "0" Then
                            For i12ads = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                If Form1.Database1DataSet1.Опора.Rows(i12ads)(1) = DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Value And Form1.Database1DataSet1.Опора.Rows(i12ads)(11).ToString = DataGridView1(8, DataGridView1.CurrentCell.RowIndex).Value Then

                                    Try
                                        Dim Kolvo = Form1.Database1DataSet1.Опора.Rows(i12ads)(12).ToString.Split("^")
                                        Dim SECHENIE = Form1.Database1DataSet1.Опора.Rows(i12ads)(4).ToString.Split("^")
                                        Dim Matereial = Form1.Database1DataSet1.Опора.Rows(i12ads)(5).ToString.Split("^")
                                        ' Spec record built as in the wire block from the first
                                        ' entries of support columns 4, 5 and 12, now taken from
                                        ' the new support.
                                        Dim NAZ = SECHENIE(0) + "*" + Matereial(0) + "*шт." + "*" + Kolvo(0)


                                        Dim PROVODA As String
                                        PROVODA = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Replace("3х(", "").Replace(")", "")
                                        If ZNA = 1 Then
                                            If PROVODA.Contains("х(") Then
                                                Dim x13 As Integer = PROVODA.IndexOf("х(")
                                                PROVODA = PROVODA.Remove(0, x13).Replace("х(", "").Replace(")", "")
                                            End If
                                        End If
                                        Dim NUMER = ""
                                        Dim NUMER2 = ""


                                        Dim KOLVIBROS = 0
                                        Try
                                            Dim nazFields() = NAZ.Split("*")
                                            ' The same three-fields-per-item count as in the wire
                                            ' block. Here the index 5 entry of column 12 is
                                            ' checked without the NOVIYBlock condition.
                                            KOLVIBROS = CInt(nazFields.Length / 3)
                                        Catch ex As Exception

                                        End Try
                                        If Kolvo.Length <> 4 Then
                                            If Kolvo(5) <> "" Then
                                                Dim MASCabels() As String = Kolvo(5).Split("*")
                                                If MASCabels.Length <> KOLVIBROS Then
                                                    NUMER2 = "*" + Kolvo(5)
                                                End If
                                            End If
                                        End If
                                        ' The rebuilt support spec and its tags are written under
                                        ' koff, so the write does not start another pass through
                                        ' this handler.
                                        Form1.SPEC(NAZ, PROVODA, NUMER, NUMER2)
                                        koff = 1
                                        DataGridView1(18, DataGridView1.CurrentCell.RowIndex).Value = NAZ
                                        koff = 0
                                        DataGridView1(11, DataGridView1.CurrentCell.RowIndex).Tag = NUMER2
                                        DataGridView1(13, DataGridView1.CurrentCell.RowIndex).Tag = ""
                                        If Kolvo.Length <> 4 Then
                                            If Kolvo(4) <> "" Then
                                                DataGridView1(13, DataGridView1.CurrentCell.RowIndex).Tag = Kolvo(4)
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ' Extra items are rebuilt from the new support's column 16
                                        ' templates. The wire is picked by position from column 9,
                                        ' and "ВЛН 0,4кВ" names are not cut down here.
                                        If DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value <> "0" And DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value <> "" Then
                                            Dim SPECDOPSTR = ""
                                            Dim PROVOD() As String = DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value.ToString.Split("^")
                                            For i120 = 0 To PROVOD.Length - 1
                                                Dim MAS4() = PROVOD(i120).Split("*")
                                                Dim PROV() = MAS4(0).Split(";")
                                                Dim MAS3() = CStr(Form1.Database1DataSet1.Опора.Rows(i12ads)(16)).Split("^")
                                                For o1 = 0 To MAS3.Length - 1
                                                    Dim MAS5() = MAS3(o1).Split("*")
                                                    If PROV(0) = MAS5(0) Then
                                                        ' The "key;n" head from the grid is joined with the
                                                        ' template's remaining fields, as in the wire block.
                                                        MAS3(o1) = MAS5(0) + ";" + PROV(1) + "*" + MAS3(o1).Remove(0, MAS3(o1).IndexOf("*") + 1)
                                                        ' For "AS 50; AS 35" and n = 1 the wire is "AS 50".
                                                        ' A position beyond the list throws, and column 21
                                                        ' is left as it was.
                                                        Dim PRG = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Replace("3х(", "").Replace(")", "").Split(";")
                                                        Dim PROVPRG = PRG(CInt(PROV(1)) - 1)
                                                        If PROVPRG.StartsWith(" ") Then
                                                            PROVPRG = PROVPRG.Remove(0, 1)
                                                        End If
                                                        Dim NUMER2 = ""
                                                        Form1.SPECdop(MAS3(o1), PROVPRG, NUMER2)
                                                        If SPECDOPSTR = "" Then
                                                            SPECDOPSTR = MAS3(o1)
                                                        Else
                                                            SPECDOPSTR = SPECDOPSTR + "^" + MAS3(o1)
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            koff = 1
                                            DataGridView1(21, DataGridView1.CurrentCell.RowIndex).Value = SPECDOPSTR
                                            koff = 0
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' koff stays raised for the branch update below. It is lowered
                                    ' after the Try, so it returns to 0 even when the update
                                    ' throws.
                                    koff = 1
                                    Try
                                        ' Column 11 holds the row's position as "x;y". CDbl parses
                                        ' each part with the current culture, and a missing or
                                        ' non-numeric part throws, so no branch row is updated.
                                        Dim rowXY() As String = DataGridView1(11, e.RowIndex).Value.ToString.Split(";")
                                        Dim ZNACH1 As Double = CDbl(rowXY(0))
                                        Dim ZNCAH2 As Double = CDbl(rowXY(1))
                                        For i1234 = 0 To DataGridView1.Rows.Count - 1
                                            ' Only rows with column 1 checked, visible and typed
                                            ' "Отв. №" in column 2 are branch candidates. A row
                                            ' lying within 0.5 of the edited one in both x and y
                                            ' counts as a branch of it.
                                            If DataGridView1(1, i1234).Value = True And DataGridView1.Rows(i1234).Visible = True And DataGridView1(2, i1234).Value = "Отв. №" Then
                                                Dim branchXY() As String = DataGridView1(11, i1234).Value.ToString.Split(";")
                                                Dim ZNACH12 As Double = CDbl(branchXY(0))
                                                Dim ZNCAH22 As Double = CDbl(branchXY(1))
                                                ' Example: edited row "100.2;50.1" and branch
                                                ' "100.6;49.8" differ by 0.4 and 0.3, so the branch
                                                ' is updated; a difference of exactly 0.5 does not
                                                ' count.
                                                If (Math.Abs(ZNACH1 - ZNACH12) < 0.5 And Math.Abs(ZNCAH2 - ZNCAH22) < 0.5) Then
                                                    ' The branch takes over the project and the support
                                                    ' of the edited row; its cables and extra items are
                                                    ' then rebuilt from that support.
                                                    DataGridView1(8, i1234).Value = DataGridView1(8, e.RowIndex).Value
                                                    DataGridView1(10, i1234).Value = DataGridView1(10, e.RowIndex).Value
                                                    Try
                                                        ' Cable and extra item lists of the branch row are
                                                        ' read before either is rewritten.
                                                        Dim CABELS As String = DataGridView1(19, i1234).Value
                                                        Dim PROVODS As String = DataGridView1(21, i1234).Value
                                                        If CABELS <> "" And CABELS <> "0" Then
                                                            Dim SPLITIY() As String = CABELS.Split("^")
                                                            For m121 = 0 To SPLITIY.Length - 1
                                                                Dim MAS14() = SPLITIY(m121).Split("*")
                                                                Dim MAS15() = MAS14(1).Split(";")
                                                                ' Sections come from the edited row's support, the
                                                                ' same one just copied into the branch's column 10.
                                                                ' Entries 1, 2 and 3 are used for "1ф", "3ф" and
                                                                ' "3м" as in the wire block.
                                                                Dim SECHENIE = Form1.Database1DataSet1.Опора.Rows(i12ads)(12).ToString.Split("^")
                                                                Dim CABELI = ""
                                                                Dim OTOPL = 0
                                                                If SPLITIY(m121).StartsWith("1ф") Then
                                                                    CABELI = SECHENIE(1)
                                                                    OTOPL = 0
                                                                End If
                                                                If SPLITIY(m121).StartsWith("3ф") Then
                                                                    CABELI = SECHENIE(2)
                                                                    OTOPL = 0
                                                                End If
                                                                If SPLITIY(m121).StartsWith("3м") Then
                                                                    CABELI = SECHENIE(3)
                                                                    OTOPL = 1
                                                                End If
                                                                ' The cable wire is picked by position from the
                                                                ' edited row's column 9, while the branch's own
                                                                ' column 9 is passed as the branch line.
                                                                Dim PRG = DataGridView1(9, DataGridView1.CurrentCell.RowIndex).Value.ToString.Replace("3х(", "").Replace(")", "").Split(";")
                                                                Dim PROVPRG = PRG(CInt(MAS15(1)) - 1)
                                                                If PROVPRG.StartsWith(" ") Then
                                                                    PROVPRG = PROVPRG.Remove(0, 1)
                                                                End If
                                                                Dim PROVOTV As String = DataGridView1(9, i1234).Value
                                                                CABELI = MAS14(0) + "*" + MAS14(1) + "*" + MAS14(2) + "*" + CABELI
                                                                If OTOPL = 0 Then
                                                                    Form1.SPECotv(CABELI, PROVPRG, PROVOTV)
                                                                Else
                                                                    Form1.SPECmag(CABELI, PROVPRG, PROVOTV)
                                                                End If

                                                                ' Record 0 overwrites the branch's column 19 and
                                                                ' later records are appended. A failure part way
                                                                ' leaves the records written so far, and IZMENENIE
                                                                ' still runs for the branch.
                                                                If m121 = 0 Then
                                                                    DataGridView1(19, i1234).Value = CABELI
                                                                Else
                                                                    DataGridView1(19, i1234).Value = DataGridView1(19, i1234).Value + "^" + CABELI
                                                                End If
                                                            Next
                                                        End If
                                                        If PROVODS <> "" And PROVODS <> "0" Then
                                                            ' prig starts at "0", the value that marks an empty
                                                            ' list. When no item finds a template, the branch's
                                                            ' column 21 becomes "0".
                                                            Dim prig = "0"
                                                            Dim SPLITIY() As String = PROVODS.Split("^")
                                                            For m1212 = 0 To SPLITIY.Length - 1
                                                                Dim MAS4() = SPLITIY(m1212).Split("*")
                                                                Dim PROV() = MAS4(0).Split(";")
                                                                Dim MAS3() = CStr(Form1.Database1DataSet1.Опора.Rows(i12ads)(16)).Split("^")
                                                                For o1 = 0 To MAS3.Length - 1
                                                                    Dim MAS5() = MAS3(o1).Split("*")
                                                                    If PROV(0) = MAS5(0) Then
                                                                        MAS3(o1) = MAS5(0) + ";" + PROV(1) + "*" + MAS3(o1).Remove(0, MAS3(o1).IndexOf("*") + 1)
                                                                        ' Branch extra items get the branch's whole column 9
                                                                        ' text as their wire, as in the branch case of the
                                                                        ' wire block.
                                                                        Dim PRG As String = DataGridView1(9, i1234).Value
                                                                        Dim NUMER2 = ""
                                                                        Form1.SPECdop(MAS3(o1), PRG, NUMER2)
                                                                        If prig = "0" Then
                                                                            prig = MAS3(o1)
                                                                        Else
                                                                            prig = prig + "^" + MAS3(o1)
                                                                        End If
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            Next
                                                            DataGridView1(21, i1234).Value = prig

                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    ' Each updated branch row is refreshed at once,
                                                    ' while koff is still raised.
                                                    IZMENENIE(i1234)
                                                End If
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' koff is cleared here rather than inside the Try, so an
                                    ' exception while updating branch rows still releases the
                                    ' gate.
                                    koff = 0
                                    Exit For
                                End If
                            Next

                        End If
                    Catch ex As Exception

                    End Try
                    Try

                        Dim CR = ""
                        Dim utilityObject As Object
                        ' The cable data comes from the active document's custom summary info.
                        ' GetCustomByKey is called late-bound on the object returned by
                        ' Activdoc.SummaryInfo and fills CR with the value stored under
                        ' "Построение_TALRIVIO".
                        utilityObject = Activdoc.SummaryInfo
                        utilityObject.GetCustomByKey("Построение_TALRIVIO", CR)
                        ' CR holds records separated by "$". Field 1 of a record (split by "^") is
                        ' compared with column 4 of the row, and field 6 holds its branch entries.
                        ' An empty or short record throws and leaves the tag unchanged.
                        Dim MAS() = CR.Split("$")
                        For i14 = 0 To MAS.Length - 1
                            Dim MAS2() = MAS(i14).Split("^")
                            If MAS2(1) = DataGridView1(4, DataGridView1.CurrentCell.RowIndex).Value Then
                                ' Branch entries are split by "^" and then "#" into "@"-separated
                                ' items. The item whose field 0 equals the support name gets field
                                ' 6 copied into column 19's Tag.
                                Dim dannyeOtvetvlenii = MAS2(6)
                                If dannyeOtvetvlenii <> "" Then
                                    Dim zapisiOtvetvlenii() = dannyeOtvetvlenii.Split("^")
                                    For i1234 = 0 To zapisiOtvetvlenii.Length - 1
                                        Dim MAS5() = zapisiOtvetvlenii(i1234).Split("#")
                                        For i14567 = 0 To MAS5.Length - 1
                                            Dim MAS4() As String = MAS5(i14567).Split("@")
                                            If MAS4(0) = DataGridView1(10, DataGridView1.CurrentCell.RowIndex).Value Then
                                                ' The stored cable list uses "&" where column 19
                                                ' uses "^", so "1ф*K;1*z&3м*K;2*z" is tagged as
                                                ' "1ф*K;1*z^3м*K;2*z".
                                                DataGridView1(19, DataGridView1.CurrentCell.RowIndex).Tag = MAS4(6).Replace("&", "^")
                                                Exit For
                                            End If
                                        Next
                                    Next
                                End If
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                End If
            Catch ex As Exception

            End Try
            Try

                ' Name and number columns. The current cell chooses this block, but the checks
                ' inside use e.ColumnIndex, so only columns 3, 4, 5 and 6 do anything; the others
                ' listed pass through.
                If DataGridView1.CurrentCell.ColumnIndex = 2 Or DataGridView1.CurrentCell.ColumnIndex = 3 Or DataGridView1.CurrentCell.ColumnIndex = 4 Or DataGridView1.CurrentCell.ColumnIndex = 5 Or DataGridView1.CurrentCell.ColumnIndex = 6 Or DataGridView1.CurrentCell.ColumnIndex = 7 Or DataGridView1.CurrentCell.ColumnIndex = 13 Or DataGridView1.CurrentCell.ColumnIndex = 14 Or DataGridView1.CurrentCell.ColumnIndex = 15 Then
                    If e.ColumnIndex = 4 Then
                        ' Names may not contain " , < > / \ : ; ? | * = or `. Any of them shows
                        ' the critical message, and the Replace chain below removes them either
                        ' way, so "A/B:1" is stored as "AB1".
                        If DataGridView1(4, e.RowIndex).Value.Contains("""") = True Or DataGridView1(4, e.RowIndex).Value.Contains(",") = True Or DataGridView1(4, e.RowIndex).Value.Contains("<") = True Or DataGridView1(4, e.RowIndex).Value.Contains(">") = True Or DataGridView1(4, e.RowIndex).Value.Contains("/") = True Or DataGridView1(4, e.RowIndex).Value.Contains("\") = True Or DataGridView1(4, e.RowIndex).Value.Contains(":") = True Or DataGridView1(4, e.RowIndex).Value.Contains(";") = True Or DataGridView1(4, e.RowIndex).Value.Contains("?") = True Or DataGridView1(4, e.RowIndex).Value.Contains("|") = True Or DataGridView1(4, e.RowIndex).Value.Contains("*") = True Or DataGridView1(4, e.RowIndex).Value.Contains("=") = True Or DataGridView1(4, e.RowIndex).Value.Contains("`") = True Then
                            MsgBox("Не допускается употребление следующих символов: "" , < > / \ : ; ? | * = `", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End If
                        ' The characters are stripped by writing the cell back while koff is 0, so
                        ' the handler runs again for the stripped text.
                        DataGridView1(4, e.RowIndex).Value = DataGridView1(4, e.RowIndex).Value.Replace(",", "").Replace("<", "").Replace(">", "").Replace("/", "").Replace("\", "").Replace("""", "").Replace(":", "").Replace(";", "").Replace("?", "").Replace("*", "").Replace("|", "").Replace("`", "").Replace("=", "")
                        ' A column 4 name is always copied to column 5, and to column 6 as well
                        ' when Form1.GRUP is 1.
                        DataGridView1(5, e.RowIndex).Value = DataGridView1(4, e.RowIndex).Value
                        If Form1.GRUP = 1 Then
                            DataGridView1(6, e.RowIndex).Value = DataGridView1(4, e.RowIndex).Value
                        End If
                    End If
                    If e.ColumnIndex = 5 Then
                        If DataGridView1(5, e.RowIndex).Value.Contains("""") = True Or DataGridView1(5, e.RowIndex).Value.Contains(",") = True Or DataGridView1(5, e.RowIndex).Value.Contains("<") = True Or DataGridView1(5, e.RowIndex).Value.Contains(">") = True Or DataGridView1(5, e.RowIndex).Value.Contains("/") = True Or DataGridView1(5, e.RowIndex).Value.Contains("\") = True Or DataGridView1(5, e.RowIndex).Value.Contains(":") = True Or DataGridView1(5, e.RowIndex).Value.Contains(";") = True Or DataGridView1(5, e.RowIndex).Value.Contains("?") = True Or DataGridView1(5, e.RowIndex).Value.Contains("|") = True Or DataGridView1(5, e.RowIndex).Value.Contains("*") = True Or DataGridView1(5, e.RowIndex).Value.Contains("=") = True Or DataGridView1(5, e.RowIndex).Value.Contains("`") = True Then
                            MsgBox("Не допускается употребление следующих символов: "" , < > / \ : ; ? | * = `", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End If
                        DataGridView1(5, e.RowIndex).Value = DataGridView1(5, e.RowIndex).Value.Replace(",", "").Replace("<", "").Replace(">", "").Replace("/", "").Replace("\", "").Replace("""", "").Replace(":", "").Replace(";", "").Replace("?", "").Replace("*", "").Replace("|", "").Replace("`", "").Replace("=", "")
                    End If

                    If e.ColumnIndex = 6 Then
                        If DataGridView1(6, e.RowIndex).Value.Contains("""") = True Or DataGridView1(6, e.RowIndex).Value.Contains(",") = True Or DataGridView1(6, e.RowIndex).Value.Contains("<") = True Or DataGridView1(6, e.RowIndex).Value.Contains(">") = True Or DataGridView1(6, e.RowIndex).Value.Contains("/") = True Or DataGridView1(6, e.RowIndex).Value.Contains("\") = True Or DataGridView1(6, e.RowIndex).Value.Contains(":") = True Or DataGridView1(6, e.RowIndex).Value.Contains(";") = True Or DataGridView1(6, e.RowIndex).Value.Contains("?") = True Or DataGridView1(6, e.RowIndex).Value.Contains("|") = True Or DataGridView1(6, e.RowIndex).Value.Contains("*") = True Or DataGridView1(6, e.RowIndex).Value.Contains("=") = True Or DataGridView1(6, e.RowIndex).Value.Contains("`") = True Then
                            MsgBox("Не допускается употребление следующих символов: "" , < > / \ : ; ? | * = `", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End If
                        DataGridView1(6, e.RowIndex).Value = DataGridView1(6, e.RowIndex).Value.Replace(",", "").Replace("<", "").Replace(">", "").Replace("/", "").Replace("\", "").Replace("""", "").Replace(":", "").Replace(";", "").Replace("?", "").Replace("*", "").Replace("|", "").Replace("`", "").Replace("=", "")
                    End If
                    If e.ColumnIndex = 3 Then
                        Try
                            Dim nomerText As String = DataGridView1(3, e.RowIndex).Value
                            ' Regex.Matches collects the digit runs of the entered number: "5-12"
                            ' yields "5" and "12". The last run becomes NAZ, and a number without
                            ' digits leaves NAZ at 0.
                            Dim SpStr() = (From M As Match In Regex.Matches(nomerText, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                            Dim NAZ As Integer = 0
                            If SpStr.Length = 1 Then
                                NAZ = CInt(SpStr(0))
                            End If
                            If SpStr.Length = 2 Then
                                NAZ = CInt(SpStr(1))
                                Dim NAZ1 As Integer = CInt(SpStr(0))
                            End If
                            If SpStr.Length = 3 Then
                                NAZ = CInt(SpStr(2))
                                Dim NAZ1 As Integer = CInt(SpStr(0))
                                Dim NAZ2 As Integer = CInt(SpStr(1))
                            End If
                            ' More than three digit runs is rejected. The cell gets back the text
                            ' after "На трассе: " in its tooltip, so a tooltip "На трассе: 7"
                            ' restores "7", and Exit Try skips the branch renumbering.
                            If SpStr.Length > 3 Then
                                DataGridView1(3, e.RowIndex).Value = DataGridView1(3, e.RowIndex).ToolTipText.Replace("На трассе: ", "")
                                MsgBox("Введите корректный номер опоры", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Try
                            End If
                            ' koff is raised so that renaming the branch rows does not trigger
                            ' validation for each of them; it is lowered again after the inner
                            ' Try, even when that throws.
                            koff = 1
                            Try
                                Dim rowXY() As String = DataGridView1(11, e.RowIndex).Value.ToString.Split(";")
                                Dim ZNACH1 As Double = CDbl(rowXY(0))
                                Dim ZNCAH2 As Double = CDbl(rowXY(1))
                                For i1234 = 0 To DataGridView1.Rows.Count - 1
                                    If DataGridView1(1, i1234).Value = True And DataGridView1.Rows(i1234).Visible = True And DataGridView1(2, i1234).Value = "Отв. №" Then
                                        Dim branchXY() As String = DataGridView1(11, i1234).Value.ToString.Split(";")
                                        Dim ZNACH12 As Double = CDbl(branchXY(0))
                                        Dim ZNCAH22 As Double = CDbl(branchXY(1))
                                        ' Branch rows are found with the same "x;y" and 0.5 rule
                                        ' as in the support block.
                                        If (Math.Abs(ZNACH1 - ZNACH12) < 0.5 And Math.Abs(ZNCAH2 - ZNCAH22) < 0.5) Then
                                            Dim branchNomerText As String = DataGridView1(3, i1234).Value
                                            Dim branchNomerParts() = (From M As Match In Regex.Matches(branchNomerText, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                                            ' Only branch numbers with exactly two digit runs are
                                            ' renamed: the first run takes the new number and the
                                            ' second is kept, so "14-2" becomes "15-2" when the
                                            ' edited row becomes "15".
                                            If branchNomerParts.Length = 2 Then
                                                DataGridView1(3, i1234).Value = CStr(NAZ) + "-" + branchNomerParts(1)
                                                IZMENENIE(i1234)
                                            End If
                                        End If
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            koff = 0
                        Catch ex As Exception
                            ' A number that CInt cannot convert, or any other failure while
                            ' parsing, restores the tooltip value and shows the same message as
                            ' the too-many-parts case.
                            DataGridView1(3, e.RowIndex).Value = DataGridView1(3, e.RowIndex).ToolTipText.Replace("На трассе: ", "")
                            MsgBox("Введите корректный номер опоры", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End Try
                    End If
                End If

            Catch ex As Exception

            End Try
            Try

                ' SPE = 1 turns on the equipment checkboxes in columns 30 to 39. Each column
                ' passes OBORUD its own marker, the column number minus 29 followed by "]", so
                ' column 30 gives "1]" and column 35 gives "6]".
                If SPE = 1 Then
                    If DataGridView1.CurrentCell.ColumnIndex = 30 Then
                        ' A Tag of 1 marks equipment that may not be removed. The box is set back
                        ' to True under koff, so the reset does not start another pass, and a
                        ' toast says the equipment cannot be deleted.
                        If DataGridView1(30, e.RowIndex).Tag = 1 Then
                            koff = 1
                            DataGridView1(30, e.RowIndex).Value = True
                            koff = 0
                            Try
                                ' Any failure to show the toast is ignored, and the box stays
                                ' checked either way.
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "Данное оборудование удалить нельзя!!!") With {
                                    .Height = rng.Next(100, 100)
                                }
                                toast.Show()
                            Catch ex As Exception

                            End Try
                        Else
                            ' Unlocked equipment: OBORUD receives the column and its marker and
                            ' handles the new checkbox value.
                            OBORUD(30, "1]")
                        End If
                    End If
                    If DataGridView1.CurrentCell.ColumnIndex = 31 Then
                        If DataGridView1(31, e.RowIndex).Tag = 1 Then
                            koff = 1
                            DataGridView1(31, e.RowIndex).Value = True
                            koff = 0
                            Try
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "Данное оборудование удалить нельзя!!!") With {
                                    .Height = rng.Next(100, 100)
                                }
                                toast.Show()
                            Catch ex As Exception

                            End Try
                        Else
                            OBORUD(31, "2]")
                        End If
                    End If
                    If DataGridView1.CurrentCell.ColumnIndex = 32 Then
                        If DataGridView1(32, e.RowIndex).Tag = 1 Then
                            koff = 1
                            DataGridView1(32, e.RowIndex).Value = True
                            koff = 0
                            Try
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "Данное оборудование удалить нельзя!!!") With {
                                    .Height = rng.Next(100, 100)
                                }
                                toast.Show()
                            Catch ex As Exception

                            End Try
                        Else
                            OBORUD(32, "3]")
                        End If
                    End If

                    If DataGridView1.CurrentCell.ColumnIndex = 33 Then
                        If DataGridView1(33, e.RowIndex).Tag = 1 Then
                            koff = 1
                            DataGridView1(33, e.RowIndex).Value = True
                            koff = 0
                            Try
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "Данное оборудование удалить нельзя!!!") With {
                                    .Height = rng.Next(100, 100)
                                }
                                toast.Show()
                            Catch ex As Exception

                            End Try
                        Else
                            OBORUD(33, "4]")
                        End If
                    End If

                    If DataGridView1.CurrentCell.ColumnIndex = 34 Then
                        If DataGridView1(34, e.RowIndex).Tag = 1 Then
                            koff = 1
                            DataGridView1(34, e.RowIndex).Value = True
                            koff = 0
                            Try
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "Данное оборудование удалить нельзя!!!") With {
                                    .Height = rng.Next(100, 100)
                                }
                                toast.Show()
                            Catch ex As Exception

                            End Try
                        Else
                            OBORUD(34, "5]")
                        End If
                    End If
                    If DataGridView1.CurrentCell.ColumnIndex = 35 Then
                        If DataGridView1(35, e.RowIndex).Tag = 1 Then
                            koff = 1
                            DataGridView1(35, e.RowIndex).Value = True
                            koff = 0
                            Try
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "Данное оборудование удалить нельзя!!!") With {
                                    .Height = rng.Next(100, 100)
                                }
                                toast.Show()
                            Catch ex As Exception

                            End Try
                        Else
                            OBORUD(35, "6]")
                        End If
                    End If

                    ' Columns 36, 38 and 39 are never checked for a lock and always go straight to
                    ' OBORUD.
                    If DataGridView1.CurrentCell.ColumnIndex = 36 Then
                        OBORUD(36, "7]")
                    End If
                    If DataGridView1.CurrentCell.ColumnIndex = 37 Then
                        If DataGridView1(37, e.RowIndex).Tag = 1 Then
                            koff = 1
                            DataGridView1(37, e.RowIndex).Value = True
                            koff = 0
                            Try
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "Данное оборудование удалить нельзя!!!") With {
                                    .Height = rng.Next(100, 100)
                                }
                                toast.Show()
                            Catch ex As Exception

                            End Try
                        Else
                            OBORUD(37, "8]")
                        End If
                    End If

                    If DataGridView1.CurrentCell.ColumnIndex = 38 Then
                        OBORUD(38, "9]")
                    End If

                    If DataGridView1.CurrentCell.ColumnIndex = 39 Then
                        OBORUD(39, "10]")
                    End If
                End If
            Catch ex As Exception

            End Try


            Try
                ' ZNA here is not one of the block-local flags declared above, which went out of
                ' scope with their blocks, so it is a name from outside this method. With ZNA = 1
                ' and ZNA1 = 0, columns 30 to 37 go to ZNACKI with the same markers that OBORUD
                ' gets.
                If ZNA = 1 And ZNA1 = 0 Then

                    If DataGridView1.CurrentCell.ColumnIndex = 30 Then
                        ZNACKI(30, "1]")
                    End If
                    If DataGridView1.CurrentCell.ColumnIndex = 31 Then
                        ZNACKI(31, "2]")
                    End If
                    If DataGridView1.CurrentCell.ColumnIndex = 32 Then
                        ZNACKI(32, "3]")
                    End If
                    If DataGridView1.CurrentCell.ColumnIndex = 33 Then
                        ZNACKI(33, "4]")
                    End If
                    If DataGridView1.CurrentCell.ColumnIndex = 34 Then
                        ZNACKI(34, "5]")
                    End If
                    If DataGridView1.CurrentCell.ColumnIndex = 35 Then
                        ZNACKI(35, "6]")
                    End If

                    If DataGridView1.CurrentCell.ColumnIndex = 36 Then
                        ZNACKI(36, "7]")
                    End If

                    If DataGridView1.CurrentCell.ColumnIndex = 37 Then
                        ZNACKI(37, "8]")
                    End If
                End If
                ' ZNA1 is cleared after every pass that reaches this line, so setting it to 1
                ' elsewhere suppresses the ZNACKI calls for the next change only.
                ZNA1 = 0
            Catch ex As Exception

            End Try
        End If

    End Sub
End Class

' Loads the power-line support blocks lying on one layer of the active drawing into
' DataGridView10, one row per visible block reference. The support label is stripped of MText
' formatting and split into digit groups. Those groups give a numeric key in column 38, and the
' grid is sorted on it. Each row also takes attribute texts, dynamic-property values and the start
' and end points of the span drawn by the block. SORTIROVCA0 runs only after the sort, so it sees
' the rows in label order.
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports AxAcroPDFLib
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.Management
Imports System.Text.RegularExpressions
Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer name; it serves as the selection filter and is also copied into column
    ''' 5 of every row. Each failure is swallowed: an error inside one block skips the rest of that
    ''' block, and an error in the outer steps ends the method quietly.
    ''' </summary>
    Sub MASSIVPAM0(ByVal Imaliniy As String)
        Dim PP As Object = Nothing
        Dim imaBlock As String = ""

        Try
            Dim oldSet As Object
            ' A stale "Sokol7" set from an earlier run is deleted first, because SelectionSets.Add
            ' raises an error when a set with that name already exists.
            For Each oldSet In Activdoc.SelectionSets
                If oldSet.Name = "Sokol7" Then
                    oldSet.Delete()
                    Exit For
                End If
            Next
            ' Filter pairs use DXF group codes: 0 is the entity type, 8 the layer and 2 the block
            ' name.
            Dim SimArr(2) As Short
            Dim Val(2) As Object
            SimArr(0) = 0 'Проверка на вхождение в или не в блок
            Val(0) = "insert"
            SimArr(1) = 8  'Проверка в каком слое
            Val(1) = Imaliniy
            SimArr(2) = 2
            ' In the block-name list a comma separates alternatives, and the backtick makes the
            ' first asterisk literal, so `*U* also catches anonymous *U… names that dynamic blocks
            ' receive once their properties change.
            Val(2) = "Блок_Опора_Нилед,`*U*"
            Dim SSet = Activdoc.SelectionSets.Add("Sokol7")
            ' Mode 5 selects every entity in the drawing that passes the filter, so no points or
            ' window are needed.
            SSet.Select(5, , , SimArr, Val)
            Try
                ' If nothing matched the named blocks, the selection is repeated without the
                ' block-name pair, taking every insert on the layer; an error here keeps whatever
                ' set already exists.
                If SSet.Count = 0 Then
                    SimArr = New Short(1) {}
                    Val = New Object(1) {}
                    SimArr(0) = 0 'Проверка на вхождение в или не в блок
                    Val(0) = "insert"
                    SimArr(1) = 8  'Проверка в каком слое
                    Val(1) = Imaliniy
                    SSet.Delete()
                    SSet = Activdoc.SelectionSets.Add("Sokol7")
                    SSet.Select(5, , , SimArr, Val)
                End If
            Catch ee As Exception

            End Try
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' The bar steps once for every selected entity, including those skipped later, so it
            ' ends full.
            ToolStripProgressBar1.Maximum = SSet.Count
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' Clears rows from any earlier run before refilling.
            DataGridView10.RowCount = 0
            Try
                For Each acadEntity As Object In SSet
                    ToolStripProgressBar1.PerformStep()
                    If acadEntity.ObjectName = "AcDbBlockReference" Then
                        PP = acadEntity
                        ' Hidden blocks get no row.
                        If PP.Visible = False Then Continue For
                        Dim attributes As Object = PP.GetAttributes
                        Dim Dprop As Object = PP.GetDynamicBlockProperties
                        Dim minsPoint As Object = PP.Insertionpoint
                        ' NOVIYBlock is set from the count of dynamic properties alone: 60 gives 1
                        ' and any other count gives 0.
                        If Dprop.Length = 60 Then
                            NOVIYBlock = 1
                        Else
                            NOVIYBlock = 0
                        End If
                        Try
                            ' Attribute 1 holds the label text. Any index or parse error from here
                            ' on skips this block, and a block that already has its row keeps it
                            ' half-filled.
                            imaBlock = attributes(1).TextString
                            Try
                                ' Removes each \W…; width code, or \W…} when no semicolon follows.
                                ' If neither ending exists, Remove gets a negative count and
                                ' throws, the inner Catch ends the loop, and the remaining codes
                                ' stay in the text.
                                While imaBlock.Contains("\W")
                                    Dim nach As Integer = imaBlock.IndexOf("\W")
                                    Dim kon As Integer
                                    If imaBlock.IndexOf(";", nach) >= 0 Then
                                        kon = imaBlock.IndexOf(";", nach)
                                    Else
                                        kon = imaBlock.IndexOf("}", nach)
                                    End If
                                    imaBlock = imaBlock.Remove(nach, kon - nach + 1)
                                End While
                            Catch ex As Exception

                            End Try
                            If imaBlock <> "" Then
                                ' Only the text before the first \P paragraph break is kept. With
                                ' no \P, IndexOf gives -1, Remove throws, and the block is skipped
                                ' before Rows.Add.
                                imaBlock = imaBlock.Remove(imaBlock.IndexOf("\P"), imaBlock.Length - imaBlock.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                                imaBlock = imaBlock.Replace("%%U", "")
                                Dim txtLines As String()
                                Dim text = (imaBlock)
                                ' Collects the digit groups of the label, in order of appearance.
                                ' Their count (1, 2, 3 or other) chooses how the prefix, number
                                ' text and sort key are built below.
                                txtLines = (From M As Match In (Regex.Matches(text, "[0-9]+(\[0-9]+)?")).Cast(Of Object)()
                                Select M.Groups(0).Value).ToArray()
                                DataGridView10.Rows.Add()

                                ' Column 0 holds the handle and column 1 the whole
                                ' dynamic-property array, so later code can reach the entity and
                                ' its properties again.
                                DataGridView10(0, DataGridView10.RowCount - 1).Value = PP.Handle
                                DataGridView10(1, DataGridView10.RowCount - 1).Value = Dprop
                                If txtLines.Length = 1 Then
                                    ' With one number, every occurrence of that digit string is
                                    ' removed to leave the prefix. Example: "ВЛ-12" gives prefix
                                    ' "ВЛ-", number "12" and key 12 × 100000 = 1 200 000.
                                    DataGridView10(2, DataGridView10.Rows.Count - 1).Value = text.Replace(txtLines(0), "")
                                    DataGridView10(3, DataGridView10.Rows.Count - 1).Value = txtLines(0)
                                    ' DISTANCE receives the raw attribute text after the first \P;
                                    ' two is added to skip the two characters of the \P code.
                                    DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                    DataGridView10(38, DataGridView10.Rows.Count - 1).Value = CDbl((txtLines(0)) * 100000)
                                End If
                                If txtLines.Length = 2 Then
                                    DataGridView10(2, DataGridView10.Rows.Count - 1).Value = text.Substring(0, text.IndexOf(txtLines(0)))
                                    ' Replace throws on an empty old value, so when the label
                                    ' starts with a digit the whole text goes to column 3
                                    ' directly. Example: "Оп.5/2" gives prefix "Оп.", number "5/2"
                                    ' and key 5 × 100000 + 2 = 500 002.
                                    If text.IndexOf(txtLines(0)) <> 0 Then DataGridView10(3, DataGridView10.Rows.Count - 1).Value = text.Replace(text.Substring(0, text.IndexOf(txtLines(0))), "") Else DataGridView10(3, DataGridView10.Rows.Count - 1).Value = text
                                    DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                    DataGridView10(38, DataGridView10.Rows.Count - 1).Value = CDbl(CDbl(txtLines(0)) * 100000) + CDbl((txtLines(1)))
                                End If
                                If txtLines.Length = 3 Then
                                    DataGridView10(2, DataGridView10.Rows.Count - 1).Value = text.Substring(0, text.IndexOf(txtLines(0)))
                                    If text.IndexOf(txtLines(0)) <> 0 Then DataGridView10(3, DataGridView10.Rows.Count - 1).Value = text.Replace(text.Substring(0, text.IndexOf(txtLines(0))), "") Else DataGridView10(3, DataGridView10.Rows.Count - 1).Value = text
                                    DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                    ' Three groups weigh 100000, 1000 and 1. Example: "1/2/3"
                                    ' gives key 100 000 + 2 000 + 3 = 102 003, with an empty
                                    ' prefix and the whole text in column 3.
                                    DataGridView10(38, DataGridView10.Rows.Count - 1).Value = CDbl(CDbl(txtLines(0)) * 100000) + CDbl((txtLines(1)) * 1000) + CDbl((txtLines(2)))
                                End If
                                ' A label with no digits, or more than three digit groups, gets
                                ' "-//-" placeholders.
                                If txtLines.Length <> 1 And txtLines.Length <> 2 And txtLines.Length <> 3 Then
                                    DataGridView10(2, DataGridView10.Rows.Count - 1).Value = ("-//-")
                                    DataGridView10(3, DataGridView10.Rows.Count - 1).Value = ("-//-")
                                    Try
                                        DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                    Catch ex As Exception
                                        DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = " "
                                    End Try
                                    ' 900 000 000 places these rows after the numbered ones in the
                                    ' ascending sort.
                                    DataGridView10(38, DataGridView10.Rows.Count - 1).Value = 900000000.0
                                End If

                                DataGridView10(4, DataGridView10.RowCount - 1).Value = (attributes(4).TextString)
                                DataGridView10(5, DataGridView10.RowCount - 1).Value = Imaliniy
                                DataGridView10(6, DataGridView10.RowCount - 1).Value = Dprop(23).value
                                Try
                                    ' Column 7 is filled only when attribute 6 is exactly one of
                                    ' the two line-type texts. Otherwise, or for any other
                                    ' progIDstr, it stays empty, and a short attribute list is
                                    ' ignored.
                                    If progIDstr = "AutoCAD.Application" Then If (attributes(6).TextString = "Магистральная линия") Or (attributes(6).TextString = "Ответвительная линия") Then DataGridView10(7, DataGridView10.RowCount - 1).Value = (attributes(6).TextString)
                                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then If (attributes(6).TextString = "Магистральная линия") Or (attributes(6).TextString = "Ответвительная линия") Then DataGridView10(7, DataGridView10.RowCount - 1).Value = (attributes(6).TextString)
                                Catch ex As Exception
                                End Try
                                DataGridView10(8, DataGridView10.RowCount - 1).Value = (attributes(2).TextString)

                                Dim provoda_opory As String = ""
                                Try
                                    ' OBRVIN receives the attribute array, the text of attribute 2
                                    ' and provoda_opory, which is written to column 9. Errors
                                    ' leave provoda_opory as the empty string.
                                    OBRVIN(attributes, attributes(2).TextString, provoda_opory)
                                Catch ex As Exception
                                End Try
                                ' The cell tag keeps attribute 0 while the cell shows the text
                                ' produced by OBRVIN.
                                DataGridView10(9, DataGridView10.RowCount - 1).Tag = attributes(0).TextString
                                DataGridView10(9, DataGridView10.RowCount - 1).Value = (provoda_opory)

                                ' Sets DISTANCE again for every branch, outside the placeholder
                                ' branch's Try, so it overwrites the " " fallback written there.
                                DataGridView10(DISTANCE, DataGridView10.RowCount - 1).Value = attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)

                                Dim minU(2), MaxU(2) As Double

                                minU = minsPoint
                                ' Z is forced to 0 so the start and end points both lie in the XY
                                ' plane.
                                minU(2) = 0

                                ' The end point is the insertion point moved by the length in
                                ' property 0 along the angle in property 1, in radians. Example:
                                ' insertion (10, 20), length 50, angle 0 gives an end point of
                                ' (60, 20).
                                MaxU(0) = minU(0) + Dprop(0).value * Math.Cos(Dprop(1).value)
                                MaxU(1) = minU(1) + Dprop(0).value * Math.Sin(Dprop(1).value)
                                MaxU(2) = 0
                                DataGridView10(11, DataGridView10.RowCount - 1).Value = ((minU))
                                DataGridView10(12, DataGridView10.RowCount - 1).Value = ((MaxU))
                                DataGridView10(13, DataGridView10.RowCount - 1).Value = (attributes(3).TextString)
                                Try
                                    DataGridView10(14, DataGridView10.RowCount - 1).Value = CStr((Dprop(15).value * 1000))
                                    ' The Double is turned into text with the current culture, so
                                    ' this check catches 0.0001 × 1000 only where the decimal
                                    ' separator is a comma.
                                    If DataGridView10(14, DataGridView10.RowCount - 1).Value = "0,1" Then DataGridView10(14, DataGridView10.RowCount - 1).Value = CStr("0")
                                    DataGridView10(15, DataGridView10.RowCount - 1).Value = CStr((Dprop(13).value * 1000))
                                    If DataGridView10(15, DataGridView10.RowCount - 1).Value = "0,1" Then DataGridView10(15, DataGridView10.RowCount - 1).Value = CStr("0")
                                Catch EE As Exception
                                End Try

                                ' Property 0 is also shown as text rounded to one decimal.
                                DataGridView10(16, DataGridView10.RowCount - 1).Value = Format(Dprop(0).value, "0.0")
                                ' The live attribute array is kept in the cell for later access.
                                DataGridView10(17, DataGridView10.RowCount - 1).Value = (attributes)
                                'ДОПОЛНИТЕЛЬНЫЕ ATTRIBUTESS

                                If progIDstr = "AutoCAD.Application" Then
                                    ' Attributes 7 and 8 each fill two columns; the second copies
                                    ' (20, 22) start equal to the first (18, 19).
                                    DataGridView10(18, DataGridView10.RowCount - 1).Value = (attributes(7).TextString)
                                    DataGridView10(20, DataGridView10.RowCount - 1).Value = (attributes(7).TextString)
                                    DataGridView10(19, DataGridView10.RowCount - 1).Value = (attributes(8).TextString)
                                    DataGridView10(22, DataGridView10.RowCount - 1).Value = (attributes(8).TextString)
                                    ' An empty attribute 9 is stored as "0" in both of its
                                    ' columns.
                                    If (attributes(9).TextString) = "" Then
                                        DataGridView10(21, DataGridView10.RowCount - 1).Value = ("0")
                                        DataGridView10(23, DataGridView10.RowCount - 1).Value = ("0")
                                    Else
                                        DataGridView10(21, DataGridView10.RowCount - 1).Value = (attributes(9).TextString)
                                        DataGridView10(23, DataGridView10.RowCount - 1).Value = (attributes(9).TextString)
                                    End If
                                    Try
                                        ' Attribute 11 and property 23 are optional: a shorter
                                        ' attribute list leaves columns 24 and 25 empty without
                                        ' losing the row.
                                        DataGridView10(24, DataGridView10.RowCount - 1).Value = (attributes(11).TextString)
                                        DataGridView10(25, DataGridView10.RowCount - 1).Value = (Dprop(23).value)
                                    Catch ex As Exception
                                    End Try

                                End If

                                ' Same mapping as the AutoCAD branch. When progIDstr matches
                                ' neither branch, columns 18–25 stay empty.
                                If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    DataGridView10(18, DataGridView10.RowCount - 1).Value = (attributes(7).TextString)
                                    DataGridView10(20, DataGridView10.RowCount - 1).Value = (attributes(7).TextString)
                                    DataGridView10(19, DataGridView10.RowCount - 1).Value = (attributes(8).TextString)
                                    DataGridView10(22, DataGridView10.RowCount - 1).Value = (attributes(8).TextString)
                                    If (attributes(9).TextString) = "" Then
                                        DataGridView10(21, DataGridView10.RowCount - 1).Value = ("0")
                                        DataGridView10(23, DataGridView10.RowCount - 1).Value = ("0")
                                    Else
                                        DataGridView10(21, DataGridView10.RowCount - 1).Value = (attributes(9).TextString)
                                        DataGridView10(23, DataGridView10.RowCount - 1).Value = (attributes(9).TextString)
                                    End If
                                    Try
                                        DataGridView10(24, DataGridView10.RowCount - 1).Value = (attributes(11).TextString)
                                        DataGridView10(25, DataGridView10.RowCount - 1).Value = (Dprop(23).value)
                                    Catch ex As Exception
                                    End Try

                                End If
                                Try
                                    DataGridView10(28, DataGridView10.RowCount - 1).Value = "0"
                                    ' Column 29 starts as a copy of the end point held in column
                                    ' 12.
                                    DataGridView10(29, DataGridView10.RowCount - 1).Value = (DataGridView10(12, DataGridView10.RowCount - 1).Value)
                                Catch ex As Exception
                                End Try
                                ' Property 23 is written to column 39 as well as to columns 6 and
                                ' 25.
                                DataGridView10(39, DataGridView10.RowCount - 1).Value = (Dprop(23).value)
                                Try
                                    ' Attribute 14 is absent on shorter attribute lists; the empty
                                    ' string then stands in.
                                    DataGridView10(40, DataGridView10.RowCount - 1).Value = (attributes(14).TextString)
                                Catch ex As Exception
                                    DataGridView10(40, DataGridView10.RowCount - 1).Value = ""
                                End Try
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next


            Catch ex As Exception
            End Try

            Try

                ' Orders rows by the key in column 38. For example, 500 002 comes before 1 200
                ' 000, and unparsed labels at 900 000 000 come last; a failed sort leaves the
                ' insertion order.
                DataGridView10.Sort(DataGridView10.Columns(38), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
            ''''''' ОПРЕДЕЛЕНИЕ НА КАКОМ КОНЦЕ  ПЕРВОЙ  ОПОРЫ ''''''''
            Try
                ' Must run after the sort, since it works on the rows in key order; its errors are
                ' ignored.
                SORTIROVCA0()
            Catch EE As Exception

            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class

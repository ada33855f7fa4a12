' Rebuilds the cable-laying table in this form from the rows of Кабель_редактор's grid, then marks
' and colours stretches of it against two length limits. Cable lines and couplings take their
' length from stored values. Polylines are exploded in the active drawing into line and arc
' segments. Pipe rows that directly follow a cable row split its length into alternating cable,
' pipe and remainder rows. Three passes then run in order over the built table, because each one
' reads the column 4 "--//--" marks left by the one before: reset the marks, absorb short cable
' stretches into marked runs, then colour marked runs that are too long. Each stage swallows its
' own exceptions, so later stages still run on whatever rows were built.
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json

Partial Public Class Кабель_редактор11
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every edit of the second box, whose value becomes the upper limit; the first box
    ''' supplies the lower limit, so only edits here trigger a rebuild.
    ''' </summary>
    Private Sub ToolStripTextBox2_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox2.TextChanged
        Try
            ' Assigning Text moves the caret to the start, so it is saved and restored; Replace
            ' keeps the text length, so the saved index stays valid.
            Dim selStart As Integer = ToolStripTextBox2.SelectionStart
            If ToolStripTextBox2.Text.Contains(".") Then
                ' Assigning Text raises TextChanged again, so the nested call rebuilds the table
                ' with the comma text, and then this outer call carries on and rebuilds it a
                ' second time. The comma matches the decimal form that later checks such as "0,00"
                ' compare against.
                ToolStripTextBox2.Text = ToolStripTextBox2.Text.Replace(".", ",")
                ToolStripTextBox2.SelectionStart = selStart
            End If
        Catch ex As Exception
        End Try
        ' Both limits are compared with the summed column 3 lengths in the marking passes; lower
        ' decides which short cable stretches join a marked run, upper decides which marked runs
        ' turn red.
        Dim lowerLimit, upperLimit As Double


        Try
            ' Rebuilds only when Mohzno is 0 and the box is not empty. The limits are converted
            ' implicitly from text, so text that does not parse throws into the outermost Catch
            ' before the table is cleared, and the old table stays as it was.
            If Mohzno = 0 And ToolStripTextBox2.Text <> "" Then
                lowerLimit = ToolStripTextBox1.Text
                upperLimit = ToolStripTextBox2.Text
                Try
                    ' The table is rebuilt from scratch, and every later write goes to the newest
                    ' row (RowCount - 1), so the order of Rows.Add calls fixes which row each
                    ' value lands in.
                    DataGridView1.Rows.Clear()

                    ' Source columns as used here: 0 is the value passed to HandleToObject for
                    ' polylines and copied to column 6, 1 is the include flag, 3 the name, 6 the
                    ' type, 8 the length, 9 an optional length override, 12 and 13 the start and
                    ' end as "x;y" text, and 23 holds, in its Tag, a polyline segment index for
                    ' pipe rows.
                    For i As Integer = 0 To Кабель_редактор.DataGridView1.RowCount - 1
                        ' Only checked, visible rows start a group. The pipe rows that follow are
                        ' read by the scans below without checking their own flag or visibility.
                        If Кабель_редактор.DataGridView1(1, i).Value = True And Кабель_редактор.DataGridView1.Rows(i).Visible = True Then
                            Dim start_point(2) As Double
                            Dim end_point(2) As Double


                            ' Couplings are handled exactly like cable lines and shown as
                            ' "Кабельная линия"; the real type is kept in the tooltip.
                            If Кабель_редактор.DataGridView1(6, i).Value = "Кабельная линия" Or Кабель_редактор.DataGridView1(6, i).Value = "Муфта" Then

                                DataGridView1.Rows.Add()

                                DataGridView1(1, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(3, i).Value
                                DataGridView1(2, DataGridView1.RowCount - 1).Value = "Кабельная линия"

                                ' This tooltip is what the polyline branch checks when deciding
                                ' whether it may reuse the last row. Remainder rows added after
                                ' pipes never get it.
                                DataGridView1(2, DataGridView1.RowCount - 1).ToolTipText = Кабель_редактор.DataGridView1(6, i).Value
                                DataGridView1(6, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(0, i).Value


                                ' Rows with this tooltip in the DISTANCE column are the ones
                                ' offered for display on the route.
                                DataGridView1(DISTANCE, DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"


                                ' Only the first two parts of each split are used. Text with fewer
                                ' than two parts throws into the Catch that ends the whole source
                                ' loop, though the marking passes still run.
                                Dim start_point_str As String() = Кабель_редактор.DataGridView1(12, i).Value.ToString.Split(";")
                                Dim end_point_str As String() = Кабель_редактор.DataGridView1(13, i).Value.ToString.Split(";")


                                ' Column 5 shows the raw start text, and its tooltip shows the raw
                                ' end text.
                                DataGridView1(5, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(12, i).Value
                                DataGridView1(5, DataGridView1.RowCount - 1).ToolTipText = Кабель_редактор.DataGridView1(13, i).Value
                                start_point(0) = start_point_str(0)
                                start_point(1) = start_point_str(1)
                                end_point(0) = end_point_str(0)
                                end_point(1) = end_point_str(1)

                                ' Column 9 overrides column 8 when it is not empty. If column 9
                                ' cannot be compared or converted, the Catch keeps the column 8
                                ' value; for example, 8 = 120 and 9 = "125" gives 125.
                                Dim plus_length As Double = Кабель_редактор.DataGridView1(8, i).Value
                                Try
                                    If Кабель_редактор.DataGridView1(9, i).Value <> "" Then

                                        plus_length = Кабель_редактор.DataGridView1(9, i).Value
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Set to 1 once any pipe splits this cable. Without a split, the
                                ' single row receives the whole length below.
                                Dim on_add_line As Integer = 0
                                Try
                                    ' The last source row has no successor to scan.
                                    If i <> Кабель_редактор.DataGridView1.RowCount - 1 Then
                                        Dim j As Integer = i + 1
                                        ' Consumes the consecutive pipe rows after the cable. The
                                        ' loop stops at the first other type, or when reading past
                                        ' the last row throws into the Catch below.
                                        While Кабель_редактор.DataGridView1(6, j).Value = "Трубный блок" Or Кабель_редактор.DataGridView1(6, j).Value = "Труба под дорогой" Or Кабель_редактор.DataGridView1(6, j).Value = "Труба с футляром"
                                            Dim start_point2(2) As Double
                                            Dim end_point2(2) As Double


                                            Dim start_point_str2 As String() = Кабель_редактор.DataGridView1(12, j).Value.ToString.Split(";")
                                            Dim end_point_str2 As String() = Кабель_редактор.DataGridView1(13, j).Value.ToString.Split(";")
                                            start_point2(0) = start_point_str2(0)
                                            start_point2(1) = start_point_str2(1)
                                            end_point2(0) = end_point_str2(0)
                                            end_point2(1) = end_point_str2(1)
                                            Dim plus_length2 As Double = Кабель_редактор.DataGridView1(8, j).Value
                                            Try
                                                If Кабель_редактор.DataGridView1(9, j).Value <> "" Then

                                                    plus_length2 = Кабель_редактор.DataGridView1(9, j).Value
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            ' Plan distance (x and y only) from the current start
                                            ' to the pipe start. This becomes the length of the
                                            ' cable piece before the pipe.
                                            Dim cable_length2 As Double = Math.Sqrt((start_point(0) - start_point2(0)) * (start_point(0) - start_point2(0)) + (start_point(1) - start_point2(1)) * (start_point(1) - start_point2(1)))
                                            ' Overwrites the newest row, which is the cable row
                                            ' itself for the first pipe and the previous remainder
                                            ' row for later pipes.
                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(cable_length2, "0.00")
                                            ' For example, cable 100, pipe starting 30 from the
                                            ' cable start, pipe length 20: rows of 30, 20, then a
                                            ' remainder of 100 - 30 - 20 = 50.
                                            plus_length = plus_length - cable_length2
                                            DataGridView1.Rows.Add()
                                            DataGridView1(1, DataGridView1.RowCount - 1).Value = ""
                                            DataGridView1(2, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(6, j).Value
                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(plus_length2, "0.00")
                                            DataGridView1(4, DataGridView1.RowCount - 1).Value = "--//--"
                                            DataGridView1(6, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(0, j).Value
                                            DataGridView1(DISTANCE, DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                            plus_length = plus_length - plus_length2
                                            ' The next distance is measured from where this pipe
                                            ' ends.
                                            start_point(0) = end_point_str2(0)
                                            start_point(1) = end_point_str2(1)
                                            j += 1
                                            on_add_line = 1
                                            DataGridView1.Rows.Add()
                                            DataGridView1(1, DataGridView1.RowCount - 1).Value = ""
                                            DataGridView1(2, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(6, i).Value

                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(plus_length, "0.00")


                                            DataGridView1(6, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(0, i).Value
                                            DataGridView1(DISTANCE, DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                        End While
                                    End If
                                Catch ex As Exception
                                End Try

                                ' Without pipes, the cable row gets the full stored length. With
                                ' pipes, the last remainder row already holds it.
                                If on_add_line = 1 Then
                                Else
                                    DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(plus_length, "0.00")
                                End If

                            End If
                            ' Polyline cables are measured from drawing geometry rather than
                            ' stored endpoints, one table group per line or arc segment.
                            If Кабель_редактор.DataGridView1(6, i).Value = "Кабельная полилиния" Then
                                Try

                                    Dim acadObject As Object
                                    Dim Pline As Object

                                    acadObject = Кабель_редактор.Activdoc
                                    ' Column 0 of the source row is resolved as a handle in the
                                    ' active drawing.
                                    Pline = (acadObject.HandleToObject(Кабель_редактор.DataGridView1(0, i).Value))

                                    ' Holds at most 3001 segments (indices 0 to 3000). Columns: 0
                                    ' kind (0 line, 1 arc), 1 length, 2 start, 3 end, 4 centre, 5
                                    ' radius. A longer polyline overflows the array inside the
                                    ' read loop and ends up in the Catch.
                                    Dim rows As Object(,) = New Object(3000, 5) {}

                                    Dim z As Integer = 0
                                    Dim Ex_Polyline As Object = Pline.Explode()
                                    Try
                                    For d As Object = 0 To Ex_Polyline.length - 1
                                        ' Only lines and arcs are recorded. Other pieces are
                                        ' deleted without a row, so z can lag behind d.
                                        If Ex_Polyline(d).ObjectName = "AcDbLine" Then
                                            rows(z, 0) = 0
                                            rows(z, 1) = Ex_Polyline(d).Length
                                            rows(z, 2) = Ex_Polyline(d).StartPoint
                                            rows(z, 3) = Ex_Polyline(d).EndPoint

                                            z += 1

                                        End If
                                        If Ex_Polyline(d).ObjectName = "AcDbArc" Then
                                            rows(z, 0) = 1
                                            rows(z, 1) = Ex_Polyline(d).ArcLength
                                            ' An AutoCAD arc entity always runs counterclockwise,
                                            ' so its own start and end can be swapped relative to
                                            ' the polyline. Endpoints are taken from polyline
                                            ' vertices d and d+1 instead, wrapping to vertex 0 for
                                            ' the closing segment of a closed polyline. This relies on exploded
                                            ' entity d being the segment between those two
                                            ' vertices, which is why d and not z is used.
                                            rows(z, 2) = Pline.Coordinate(d)
                                            rows(z, 3) = Pline.Coordinate(If(Pline.Closed, (d + 1) Mod Ex_Polyline.length, d + 1))
                                            rows(z, 4) = Ex_Polyline(d).Center
                                            rows(z, 5) = Ex_Polyline(d).Radius
                                            z += 1
                                        End If
                                        ' Deleting inside the loop keeps the pieces out of the
                                        ' drawing whether or not they were recorded.
                                        Ex_Polyline(d).Delete()
                                    Next
                                    Catch
                                        ' If reading stops early, the remaining pieces are removed
                                        ' as well before the polyline is abandoned.
                                        DeletePieces(Ex_Polyline)
                                        ' The rethrow lands in the polyline's outer Catch, so a
                                        ' polyline that fails to read adds no table rows at all.
                                        Throw
                                    End Try

                                    ' k is the segment index that pipe rows must carry in the Tag
                                    ' of column 23 to be placed on this segment.
                                    For k As Integer = 0 To z - 1
                                        If rows(k, 0) = 0 Then

                                            ' start_point now refers to the point array held in
                                            ' rows, replacing the array declared for this source
                                            ' row.
                                            start_point = rows(k, 2)
                                            end_point = rows(k, 3)
                                            ' Uses the plan chord between the endpoints rather
                                            ' than the stored 3D length in rows(k, 1).
                                            Dim cable_length3 As Double = Math.Sqrt((start_point(0) - end_point(0)) * (start_point(0) - end_point(0)) + (start_point(1) - end_point(1)) * (start_point(1) - end_point(1)))
                                            If i <> 0 Then

                                                ' If the newest row came from a cable-line source
                                                ' and shows "0,00", this segment is written into
                                                ' that row instead of adding one. The row's existing
                                                ' name in column 1 stays.
                                                If DataGridView1(2, DataGridView1.RowCount - 1).ToolTipText = "Кабельная линия" And DataGridView1(3, DataGridView1.RowCount - 1).Value = "0,00" Then
                                                Else
                                                    DataGridView1.Rows.Add()

                                                    DataGridView1(1, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(3, i).Value

                                                End If
                                            Else
                                                ' For the first source row, a new row is always
                                                ' added.
                                                DataGridView1.Rows.Add()

                                                DataGridView1(1, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(3, i).Value

                                            End If
                                            DataGridView1(2, DataGridView1.RowCount - 1).Value = "Кабельная линия"
                                            DataGridView1(2, DataGridView1.RowCount - 1).ToolTipText = Кабель_редактор.DataGridView1(6, i).Value
                                            DataGridView1(6, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(0, i).Value


                                            DataGridView1(DISTANCE, DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                            ' Coordinates are formatted to four decimals with "; "
                                            ' between them, unlike the raw text copied for
                                            ' straight lines.
                                            DataGridView1(5, DataGridView1.RowCount - 1).Value = Format(start_point(0), "0.0000") + "; " + Format(start_point(1), "0.0000")
                                            DataGridView1(5, DataGridView1.RowCount - 1).ToolTipText = Format(end_point(0), "0.0000") + "; " + Format(end_point(1), "0.0000")
                                            Dim on_add_line As Integer = 0
                                            Try
                                                If i <> Кабель_редактор.DataGridView1.RowCount - 1 Then
                                                    Dim j As Integer = i + 1
                                                    While Кабель_редактор.DataGridView1(6, j).Value = "Трубный блок" Or Кабель_редактор.DataGridView1(6, j).Value = "Труба под дорогой" Or Кабель_редактор.DataGridView1(6, j).Value = "Труба с футляром"
                                                        ' Pipes tagged for other segments are skipped but
                                                        ' not ending the scan, which runs to the first
                                                        ' non-pipe row.
                                                        If Кабель_редактор.DataGridView1(23, j).Tag = k Then

                                                            Dim start_point6(2) As Double
                                                            Dim end_point6(2) As Double

                                                            Dim start_point_str6 As String() = Кабель_редактор.DataGridView1(12, j).Value.ToString.Split(";")
                                                            Dim end_point_str6 As String() = Кабель_редактор.DataGridView1(13, j).Value.ToString.Split(";")
                                                            start_point6(0) = start_point_str6(0)
                                                            start_point6(1) = start_point_str6(1)
                                                            end_point6(0) = end_point_str6(0)
                                                            end_point6(1) = end_point_str6(1)
                                                            Dim plus_length2 As Double = Кабель_редактор.DataGridView1(8, j).Value
                                                            Try
                                                                If Кабель_редактор.DataGridView1(9, j).Value <> "" Then

                                                                    plus_length2 = Кабель_редактор.DataGridView1(9, j).Value
                                                                End If
                                                            Catch ex As Exception
                                                            End Try

                                                            ' Same split as for straight lines: distance from
                                                            ' the current start to the pipe start becomes the
                                                            ' cable piece before the pipe.
                                                            Dim cable_length6 As Double = Math.Sqrt((start_point(0) - start_point6(0)) * (start_point(0) - start_point6(0)) + (start_point(1) - start_point6(1)) * (start_point(1) - start_point6(1)))
                                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(cable_length6, "0.00")
                                                            cable_length3 = cable_length3 - cable_length6
                                                            DataGridView1.Rows.Add()
                                                            DataGridView1(1, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1(2, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(6, j).Value
                                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(plus_length2, "0.00")
                                                            DataGridView1(4, DataGridView1.RowCount - 1).Value = "--//--"
                                                            DataGridView1(6, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(0, j).Value
                                                            DataGridView1(DISTANCE, DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                                            ' Whatever is left after the piece and the pipe goes
                                                            ' to the remainder row below.
                                                            cable_length3 = cable_length3 - plus_length2
                                                            start_point(0) = end_point_str6(0)
                                                            start_point(1) = end_point_str6(1)
                                                            on_add_line = 1
                                                            DataGridView1.Rows.Add()
                                                            DataGridView1(1, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1(2, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(6, i).Value

                                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(cable_length3, "0.00")


                                                            DataGridView1(6, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(0, i).Value
                                                            DataGridView1(DISTANCE, DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                                        End If
                                                        j += 1
                                                    End While
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            If on_add_line = 1 Then
                                            Else
                                                ' A segment with no tagged pipe keeps its full chord
                                                ' length on its single row.
                                                DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(cable_length3, "0.00")
                                            End If
                                        Else


                                            ' Arc segment: the arc length is split at the pipe
                                            ' using the arc's own geometry.
                                            Dim start_point3(2) As Double
                                            Dim end_point3(2) As Double

                                            start_point3 = rows(k, 2)
                                            end_point3 = rows(k, 3)
                                            ' The remaining length starts as the full arc length,
                                            ' not a chord.
                                            Dim cable_length3 As Double = rows(k, 1)
                                            If i <> 0 Then

                                                If DataGridView1(2, DataGridView1.RowCount - 1).ToolTipText = "Кабельная линия" And DataGridView1(3, DataGridView1.RowCount - 1).Value = "0,00" Then
                                                Else
                                                    DataGridView1.Rows.Add()

                                                    DataGridView1(1, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(3, i).Value

                                                End If
                                            Else
                                                DataGridView1.Rows.Add()

                                                DataGridView1(1, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(3, i).Value

                                            End If
                                            DataGridView1(2, DataGridView1.RowCount - 1).Value = "Кабельная линия"
                                            DataGridView1(2, DataGridView1.RowCount - 1).ToolTipText = Кабель_редактор.DataGridView1(6, i).Value
                                            DataGridView1(6, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(0, i).Value


                                            DataGridView1(DISTANCE, DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                            DataGridView1(5, DataGridView1.RowCount - 1).Value = Format(start_point3(0), "0.0000") + "; " + Format(start_point3(1), "0.0000")
                                            DataGridView1(5, DataGridView1.RowCount - 1).ToolTipText = Format(end_point3(0), "0.0000") + "; " + Format(end_point3(1), "0.0000")
                                            ' Copies the arc start into start_point, so the first
                                            ' pipe is measured along the arc from its start.
                                            start_point(0) = start_point3(0)
                                            start_point(1) = start_point3(1)

                                            Dim on_add_line As Integer = 0
                                            Try
                                                If i <> Кабель_редактор.DataGridView1.RowCount - 1 Then
                                                    Dim j As Integer = i + 1
                                                    While Кабель_редактор.DataGridView1(6, j).Value = "Трубный блок" Or Кабель_редактор.DataGridView1(6, j).Value = "Труба под дорогой" Or Кабель_редактор.DataGridView1(6, j).Value = "Труба с футляром"
                                                        ' As for lines, only pipes tagged with this segment
                                                        ' index are placed on it.
                                                        If Кабель_редактор.DataGridView1(23, j).Tag = k Then

                                                            Dim start_point6(2) As Double
                                                            Dim end_point6(2) As Double


                                                            Dim start_point_str6 As String() = Кабель_редактор.DataGridView1(12, j).Value.ToString.Split(";")
                                                            Dim end_point_str6 As String() = Кабель_редактор.DataGridView1(13, j).Value.ToString.Split(";")
                                                            start_point6(0) = start_point_str6(0)
                                                            start_point6(1) = start_point_str6(1)
                                                            end_point6(0) = end_point_str6(0)
                                                            end_point6(1) = end_point_str6(1)
                                                            Dim plus_length2 As Double = Кабель_редактор.DataGridView1(8, j).Value
                                                            Try
                                                                If Кабель_редактор.DataGridView1(9, j).Value <> "" Then

                                                                    plus_length2 = Кабель_редактор.DataGridView1(9, j).Value
                                                                End If
                                                            Catch ex As Exception
                                                            End Try

                                                            ' Stays 0 if the geometry below throws, so the cable
                                                            ' piece before the pipe then shows 0,00.
                                                            Dim plus_length_arc As Double = 0
                                                            Try
                                                                ' Chord from the current start on the arc to the
                                                                ' pipe start, used for the central angle below.
                                                                Dim start_point_length As Double = Math.Sqrt(Math.Abs(start_point(0) - start_point6(0)) * Math.Abs(start_point(0) - start_point6(0)) + Math.Abs(start_point(1) - start_point6(1)) * Math.Abs(start_point(1) - start_point6(1)))
                                                                Dim Arc_Radius As Double = rows(k, 5)
                                                                ' This is the central angle, in degrees, of the
                                                                ' chord from the current start on the arc to the pipe start:
                                                                ' 2·asin(c/2R), written as 360·asin(c/2R)/π. With R
                                                                ' = 10 and c = 10, asin(0.5) = π/6, so the angle is
                                                                ' 60°.
                                                                Dim Arc_Angle As Double = 360 * Math.Asin(start_point_length / (2 * Arc_Radius)) / Math.PI

                                                                ' Chord of the whole arc, between its two vertices.
                                                                Dim end_point_length As Double = Math.Sqrt(Math.Abs(end_point3(0) - start_point3(0)) * Math.Abs(end_point3(0) - start_point3(0)) + Math.Abs(end_point3(1) - start_point3(1)) * Math.Abs(end_point3(1) - start_point3(1)))
                                                                ' Sagitta, the bulge height of the arc over that
                                                                ' chord. With R = 10 and chord 16: 10 - sqrt(100 -
                                                                ' 64) = 4.
                                                                Dim Chord_d As Double = Arc_Radius - Math.Sqrt(Arc_Radius * Arc_Radius - (end_point_length * end_point_length) / 4)
                                                                Dim arc_center_point(2) As Double
                                                                arc_center_point = rows(k, 4)
                                                                Dim center_point_length As Double = Math.Sqrt(Math.Abs(arc_center_point(0) - start_point6(0)) * Math.Abs(arc_center_point(0) - start_point6(0)) + Math.Abs(arc_center_point(1) - start_point6(1)) * Math.Abs(arc_center_point(1) - start_point6(1)))


                                                                Dim xmin As Double = 0
                                                                Dim xmax As Double = 0
                                                                Dim ymin As Double = 0
                                                                Dim ymax As Double = 0
                                                                ' Builds a box around the arc endpoints, widened by
                                                                ' the sagitta on every side so the bulge fits. With
                                                                ' endpoints (0,0) and (16,0) and sagitta 4, x runs
                                                                ' -4..20 and y runs -4..4.
                                                                If end_point3(0) > start_point3(0) Then

                                                                    xmax = end_point3(0) + Chord_d
                                                                    xmin = start_point3(0) - Chord_d
                                                                Else

                                                                    xmax = start_point3(0) + Chord_d
                                                                    xmin = end_point3(0) - Chord_d
                                                                End If

                                                                If end_point3(1) > start_point3(1) Then

                                                                    ymax = end_point3(1) + Chord_d
                                                                    ymin = start_point3(1) - Chord_d

                                                                Else

                                                                    ymax = start_point3(1) + Chord_d
                                                                    ymin = end_point3(1) - Chord_d
                                                                End If


                                                                ' If the pipe start lies in the box, the cable up to
                                                                ' it is the arc length πRθ/180. With R = 10 and θ =
                                                                ' 60° that is about 10.47. Otherwise the whole
                                                                ' remaining length is given to the piece before the
                                                                ' pipe.
                                                                If (xmax >= start_point6(0)) And (xmin <= start_point6(0)) And (ymax >= start_point6(1)) And (ymin <= start_point6(1)) Then
                                                                    plus_length_arc = Math.PI * Arc_Radius * Arc_Angle / 180
                                                                Else
                                                                    plus_length_arc = cable_length3

                                                                End If
                                                            Catch ex As Exception
                                                            End Try


                                                            ' Written into the newest row, which is either the
                                                            ' segment row or the previous remainder row.
                                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(plus_length_arc, "0.00")

                                                            cable_length3 = cable_length3 - plus_length_arc

                                                            DataGridView1.Rows.Add()

                                                            DataGridView1(1, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1(2, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(6, j).Value
                                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(plus_length2, "0.00")
                                                            DataGridView1(4, DataGridView1.RowCount - 1).Value = "--//--"
                                                            DataGridView1(6, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(0, j).Value
                                                            DataGridView1(DISTANCE, DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                                            cable_length3 = cable_length3 - plus_length2
                                                            ' Later pipes on this arc are measured from this
                                                            ' pipe's end.
                                                            start_point(0) = end_point_str6(0)
                                                            start_point(1) = end_point_str6(1)
                                                            on_add_line = 1


                                                            DataGridView1.Rows.Add()

                                                            DataGridView1(1, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1(2, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(6, i).Value

                                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(cable_length3, "0.00")


                                                            DataGridView1(6, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(0, i).Value
                                                            DataGridView1(DISTANCE, DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                                        End If
                                                        j += 1
                                                    End While
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            ' An arc with no tagged pipe keeps its full arc
                                            ' length.
                                            If on_add_line = 1 Then
                                            Else
                                                DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(cable_length3, "0.00")
                                            End If


                                        End If

                                    Next



                                Catch ex As Exception
                                End Try

                            End If
                            ' A closed crossing becomes a single row, marked "--//--" from the
                            ' start, with its stored or overridden length.
                            If Кабель_редактор.DataGridView1(6, i).Value = "Закрытый переход" Then
                                Dim cable_length As Double = Кабель_редактор.DataGridView1(8, i).Value
                                Try
                                    If Кабель_редактор.DataGridView1(9, i).Value <> "" Then

                                        cable_length = Кабель_редактор.DataGridView1(9, i).Value
                                    End If
                                Catch ex As Exception
                                End Try
                                DataGridView1.Rows.Add()

                                DataGridView1(1, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(3, i).Value


                                DataGridView1(2, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(6, i).Value
                                DataGridView1(3, DataGridView1.RowCount - 1).Value = Format(cable_length, "0.00")
                                DataGridView1(4, DataGridView1.RowCount - 1).Value = "--//--"
                                DataGridView1(6, DataGridView1.RowCount - 1).Value = Кабель_редактор.DataGridView1(0, i).Value

                                DataGridView1(DISTANCE, DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                            End If

                        End If
                    Next

                Catch ex As Exception
                End Try
                Try
                    'Колодец
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        ' Only pipe and closed-crossing rows keep the "--//--" mark; every other
                        ' row gets an empty string. The passes below rely on this starting set of
                        ' marks.
                        If DataGridView1(2, i).Value = "Трубный блок" Or DataGridView1(2, i).Value = "Труба под дорогой" Or DataGridView1(2, i).Value = "Труба с футляром" Or DataGridView1(2, i).Value = "Закрытый переход" Then
                            Continue For
                        End If
                        DataGridView1(4, i).Value = ""
                    Next


                Catch ex As Exception
                End Try
                ' Any run of unmarked cable rows between marks, or before the first or after the
                ' last, whose total length is at most lowerLimit is marked too. For example, with
                ' lowerLimit 5 and rows 3, pipe, 4, pipe, 50, the 3 and the 4 become marked and
                ' the 50 does not.
                Try
                    Dim sumLen As Double = 0
                    Dim first As Integer = 0
                    Dim last As Integer = 0
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        ' Column 3 holds formatted text, so it is converted back to a number here.
                        Dim dblSum As Double = CDbl(DataGridView1(3, i).Value)
                        ' Row 0 is counted into the first run even if it is itself marked.
                        If i = 0 Then
                            first = 0
                            sumLen += dblSum
                        Else
                            If DataGridView1(4, i).Value = "--//--" Then
                                ' Closes the run that ends just before this marked row.
                                ' first..last cover only its unmarked rows.
                                If sumLen <= lowerLimit Then
                                    For j As Integer = first To last
                                        DataGridView1(4, j).Value = "--//--"
                                    Next
                                End If
                                sumLen = 0
                                ' first is one past last, so two marks in a row give an empty
                                ' range (first > last) and mark nothing.
                                first = i + 1
                                last = i
                            Else

                                ' The last row closes a trailing run that has no mark after it.
                                If i = DataGridView1.RowCount - 1 Then
                                    last = DataGridView1.RowCount - 1
                                    sumLen += dblSum
                                    ' A run starts right after a marked row.
                                    If DataGridView1(4, i - 1).Value = "--//--" Then
                                        first = i
                                    End If
                                    If sumLen <= lowerLimit Then

                                        For j As Integer = first To last
                                            DataGridView1(4, j).Value = "--//--"
                                        Next

                                    End If


                                Else
                                    sumLen += dblSum
                                    last = i

                                    ' Same restart of the run after a mark, for rows in the middle
                                    ' of the table.
                                    If DataGridView1(4, i - 1).Value = "--//--" Then
                                        first = i
                                    End If

                                End If
                            End If

                        End If

                    Next
                Catch ex As Exception
                End Try
                ' Sums lengths along each run of consecutive marked rows. Once the running total
                ' reaches upperLimit, the run so far is coloured red. For example, with upperLimit
                ' 30 and marked rows of 20 then 15, the total reaches 35 at the second row, and
                ' both rows turn red.
                Try
                    Dim sumLen As Double = 0
                    Dim first As Integer = 0
                    Dim last As Integer = 0
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        Dim dblSum As Double = CDbl(DataGridView1(3, i).Value)
                        ' Colours are reset on every rebuild, so only the current limits decide
                        ' which rows are red.
                        DataGridView1(4, i).Style.ForeColor = Color.Black
                        If DataGridView1(4, i).Value = "--//--" Then

                            sumLen += dblSum
                        Else
                            ' An unmarked row ends the run and restarts the sum.
                            sumLen = 0

                        End If

                        If sumLen >= upperLimit Then
                            Dim j As Integer = i
                            ' Walks back from the current row over the marked rows of this run,
                            ' stopping at the first unmarked row.
                            While DataGridView1(4, j).Value = "--//--"
                                DataGridView1(4, j).Style.ForeColor = Color.Red


                                j -= 1
                                ' Stops at the top of the table when the run starts at row 0.
                                If j = -1 Then
                                    Exit While
                                End If
                            End While
                        End If

                    Next
                Catch ex As Exception
                End Try
                ' Both buttons are hidden whenever the rebuild ran, even if one of its stages was
                ' cut short by an exception.
                ToolStripButton1.Visible = False
                ToolStripButton2.Visible = False
            End If


        Catch ex As Exception
        End Try
    End Sub

End Class

' Builds a sequential list of route elements in the form Кабель_редактор11 from the checked,
' visible rows of this form's grid, then decides which cable stretches are short enough to join
' the pipe runs around them and which pipe runs are too long, and shows that form. The elements
' are cable stretches, pipe passages, closed crossings and joint markers. Cable lines and joints
' are split at the pipe rows that follow them, using the straight distance from the current point
' to each pipe's start. Polylines are exploded into line and arc pieces, and each piece is split
' at the following pipes whose column 23 Tag holds its index. Every added row carries a length in
' column 3, and pipe and crossing rows carry "--//--" in column 4; the two later passes read only
' those two columns of Кабель_редактор11's grid, compared against Lmuft and Lmaxb.
Imports System.Data.SQLite
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing


Partial Public Class Кабель_редактор
    Inherits Form

    ''' <summary>
    ''' Works in three passes over the target grid, which is cleared first, so each click rebuilds
    ''' the list from scratch. Only the first pass reads this form's grid; the other two read only
    ''' the rows the first one wrote. Exceptions inside a polyline, a pipe scan or a later pass are
    ''' swallowed where they occur. Any other exception ends the whole run in the message box at the
    ''' end, and the form is then not shown.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        'Определение расстановки муфт
        Try
            Кабель_редактор11.Mohzno = 1
            Кабель_редактор11.DataGridView1.Rows.Clear()
            ' Remaining length of the current cable line. It is reset from the row at each cable
            ' line, then reduced by each gap and each pipe taken out of it.
            Dim D As Double = 0
            ' Rows are visited in grid order, which is taken as the order along the route. Pipe
            ' rows match none of the three type tests below, so they add nothing on their own;
            ' only the scans that start from the cable row before them handle them.
            For m = 0 To DataGridView1.RowCount - 1
                ' Column 1 is the check box. An unset cell compares as False, so unchecked, unset
                ' and hidden rows add nothing.
                If DataGridView1.Item(1, m).Value = True And (DataGridView1.Rows(m).Visible = True) Then
                    ' Three-slot points of which only slots 0 and 1 (X and Y) are used: p is the
                    ' moving current point and pz the end of the line.
                    Dim p(2) As Double
                    Dim pz(2) As Double
                    ' A joint row is treated as a cable line that starts at the joint, with an
                    ' extra marker row placed ahead of it.
                    If DataGridView1.Item(6, m).Value = "Кабельная линия" Or DataGridView1.Item(6, m).Value = "Муфта" Then
                        ' A joint of the route gets a row of zero length marked "МУФТА" before its own
                        ' stretch, so РАССТАВИТЬ places its marker at the end of the stretch before it,
                        ' the joint's insertion point.
                        If DataGridView1.Item(6, m).Value = "Муфта" Then Кабель_редактор11.DataGridView1.Rows.Add("", "", "Муфта", Format(0, "0.00"), "МУФТА " & DataGridView1.Item(14, m).Value)
                        Кабель_редактор11.DataGridView1.Rows.Add()
                        Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(3, m).Value
                        Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).Value = "Кабельная линия"
                        Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = DataGridView1.Item(6, m).Value
                        Кабель_редактор11.DataGridView1.Item(6, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, m).Value
                        Кабель_редактор11.DataGridView1.Item(10, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                        ' Columns 12 and 13 hold the start and end as "X;Y" text. Each half is
                        ' converted to Double with the current culture when assigned below. Text
                        ' without a ";" makes the second index read throw, which ends the whole
                        ' run in the outer handler.
                        Dim nachaloXY() As String = DataGridView1.Item(12, m).Value.ToString.Split(CChar(";"))
                        Dim konecXY() As String = DataGridView1.Item(13, m).Value.ToString.Split(CChar(";"))
                        Кабель_редактор11.DataGridView1.Item(5, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(12, m).Value
                        Кабель_редактор11.DataGridView1.Item(5, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = DataGridView1.Item(13, m).Value
                        'Координаты и длина текущей строки кабель-редактора
                        p(0) = nachaloXY(0)
                        p(1) = nachaloXY(1)
                        pz(0) = konecXY(0)
                        pz(1) = konecXY(1)
                        ' Column 8 holds the length, and a non-empty column 9 overrides it. If
                        ' column 9 cannot be compared or converted, the exception is discarded and
                        ' the column 8 value stays.
                        D = DataGridView1.Item(8, m).Value
                        Try
                            If DataGridView1.Item(9, m).Value <> "" Then D = DataGridView1.Item(9, m).Value
                        Catch ex As Exception
                        End Try
                        ' Set once any pipe is taken, so that the final length below does not
                        ' overwrite the remainder row the loop has already filled.
                        Dim Punct As Integer = 0
                        Try
                            ' The last grid row has no followers to scan. For the others, k walks
                            ' forward while rows are pipe types, whether or not they are checked,
                            ' and stops at the first other row. Running past the end of the grid
                            ' raises an index error, which the empty Catch absorbs; that also ends
                            ' the scan.
                            If m <> DataGridView1.RowCount - 1 Then
                                Dim k As Integer = m + 1
                                Do While DataGridView1.Item(6, k).Value = "Трубный блок" Or DataGridView1.Item(6, k).Value = "Труба под дорогой" Or DataGridView1.Item(6, k).Value = "Труба с футляром"
                                    Dim pd(2) As Double
                                    Dim pzd(2) As Double
                                    Dim nachaloXYtruby As String() = DataGridView1.Item(12, k).Value.ToString.Split(CChar(";"))
                                    Dim konecXYtruby As String() = DataGridView1.Item(13, k).Value.ToString.Split(CChar(";"))
                                    ' Pipe rows use the same "X;Y" text format for their ends as
                                    ' cable rows.
                                    pd(0) = nachaloXYtruby(0)
                                    pd(1) = nachaloXYtruby(1)
                                    pzd(0) = konecXYtruby(0)
                                    pzd(1) = konecXYtruby(1)
                                    Dim Ds As Double = DataGridView1.Item(8, k).Value
                                    Try
                                        If DataGridView1.Item(9, k).Value <> "" Then Ds = DataGridView1.Item(9, k).Value
                                    Catch ex As Exception
                                    End Try
                                    ' Straight gap from the current point to this pipe's start; it
                                    ' becomes the length of the cable row currently last. Example:
                                    ' a line of 100 starting at (0,0) and a 20-long pipe starting
                                    ' at (30,40) give La = 50, so the cable row shows 50.00. D
                                    ' then drops to 50, and after the pipe to 30, which the
                                    ' remainder row shows.
                                    Dim La As Double = Math.Sqrt((p(0) - pd(0)) * (p(0) - pd(0)) + (p(1) - pd(1)) * (p(1) - pd(1)))
                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(La, "0.00")
                                    D = D - La
                                    Кабель_редактор11.DataGridView1.Rows.Add()
                                    Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = ""
                                    Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(6, k).Value
                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(Ds, "0.00")
                                    Кабель_редактор11.DataGridView1.Item(4, Кабель_редактор11.DataGridView1.RowCount - 1).Value = "--//--"
                                    Кабель_редактор11.DataGridView1.Item(6, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, k).Value
                                    Кабель_редактор11.DataGridView1.Item(10, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                    ' The pipe's own length also comes out of the cable line, so
                                    ' the line's length is taken to include the passage through
                                    ' the pipe.
                                    D = D - Ds
                                    ' The next gap is measured from this pipe's end.
                                    p(0) = konecXYtruby(0)
                                    p(1) = konecXYtruby(1)
                                    k = k + 1
                                    Punct = 1
                                    Кабель_редактор11.DataGridView1.Rows.Add()
                                    Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = ""
                                    Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(6, m).Value
                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(D, "0.00")
                                    Кабель_редактор11.DataGridView1.Item(6, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, m).Value
                                    Кабель_редактор11.DataGridView1.Item(10, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                Loop
                            End If
                        Catch ex As Exception
                        End Try
                        ' After one or more pipes, the last row is the remainder row and already
                        ' holds D. With no pipes, the single cable row gets the full length here.
                        If Punct = 1 Then Continue For
                        Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(D, "0.00")
                    End If
                    ' A polyline is looked up by the column 0 value as a handle in Activdoc and
                    ' split into straight and arc pieces, each producing its own cable rows. Any
                    ' failure in this block silently skips the rest of that polyline.
                    If DataGridView1.Item(6, m).Value = "Кабельная полилиния" Then
                        Try
                            Dim polilin = Activdoc.HandleToObject(DataGridView1.Item(0, m).Value)
                            ' One entry per piece: slot 0 is the kind (0 straight, 1 arc), slot 1
                            ' the length, slots 2 and 3 the start and end points, and slots 4 and
                            ' 5 the arc centre and radius. Up to 3001 pieces fit; one more raises
                            ' an index error that the Catch below treats like any other read
                            ' failure.
                            Dim Link(3000, 5)
                            Dim Lkk As Integer = 0
                            ' Each returned piece is deleted below after it is read. On a read
                            ' failure, all of them are deleted before the error is passed on.
                            Dim ss = polilin.Explode()
                            Dim nom_kuska
                            Try
                            For nom_kuska = 0 To ss.length - 1
                                ' Only line and arc pieces get a Link entry. A piece of any other
                                ' kind is still deleted, so Lkk can end up smaller than the piece
                                ' count.
                                If ss(nom_kuska).ObjectName = "AcDbLine" Then
                                    Link(Lkk, 0) = 0
                                    Link(Lkk, 1) = ss(nom_kuska).Length
                                    Link(Lkk, 2) = ss(nom_kuska).StartPoint
                                    Link(Lkk, 3) = ss(nom_kuska).EndPoint
                                    Lkk = Lkk + 1
                                End If
                                If ss(nom_kuska).ObjectName = "AcDbArc" Then
                                    Link(Lkk, 0) = 1
                                    ' Arcs store their length along the curve, not their chord.
                                    Link(Lkk, 1) = ss(nom_kuska).ArcLength
                                    ' Arc end points come from polyline vertices nom_kuska and nom_kuska+1
                                    ' (vertex 0 for the closing piece of a closed polyline).
                                    ' This relies on the piece index equalling the vertex index.
                                    Link(Lkk, 2) = polilin.Coordinate(nom_kuska)
                                    ' Example: in a closed polyline of 4 pieces, piece 3 ends at
                                    ' vertex (3 + 1) Mod 4 = 0.
                                    Link(Lkk, 3) = polilin.Coordinate(If(polilin.Closed, (nom_kuska + 1) Mod ss.length, nom_kuska + 1))
                                    Link(Lkk, 4) = ss(nom_kuska).Center
                                    Link(Lkk, 5) = ss(nom_kuska).Radius
                                    Lkk = Lkk + 1
                                End If
                                ss(nom_kuska).Delete()
                            Next
                            Catch
                                ' If reading stops early, the remaining pieces are removed as
                                ' well before the polyline is abandoned.
                                DeletePieces(ss)
                                ' The rethrown error reaches the empty Catch of this polyline
                                ' block, so nothing more is added for this polyline and the outer
                                ' loop moves on to the next row.
                                Throw
                            End Try
                            ' Pieces are processed in explode order. vd2 is also the number a pipe
                            ' row must hold in its column 23 Tag to be placed inside that piece.
                            For vd2 = 0 To Lkk - 1
                                If Link(vd2, 0) = 0 Then
                                    p = Link(vd2, 2)
                                    pz = Link(vd2, 3)
                                    ' Straight distance between the piece's ends, used as its
                                    ' length instead of Link slot 1.
                                    Dim L_kuska As Double = Math.Sqrt(((p(0) - pz(0))) * ((p(0) - pz(0))) + ((p(1) - pz(1)) * (p(1) - pz(1))))
                                    If m <> 0 Then
                                        ' If the row just ahead is a zero-length cable row that
                                        ' came from a cable line, that row is reused for this
                                        ' piece instead of adding a new one. The test compares
                                        ' with the text "0,00", which Format gives for zero when
                                        ' the decimal separator is a comma. For the first grid row
                                        ' a new row is always added.
                                        If Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Кабельная линия" And Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = "0,00" Then
                                        Else
                                            Кабель_редактор11.DataGridView1.Rows.Add()
                                            Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(3, m).Value
                                        End If
                                    Else
                                        Кабель_редактор11.DataGridView1.Rows.Add()
                                        Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(3, m).Value
                                    End If
                                    Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).Value = "Кабельная линия"
                                    Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = DataGridView1.Item(6, m).Value
                                    Кабель_редактор11.DataGridView1.Item(6, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, m).Value
                                    Кабель_редактор11.DataGridView1.Item(10, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                    Кабель_редактор11.DataGridView1.Item(5, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(p(0), "0.0000") + "; " + Format(p(1), "0.0000")
                                    Кабель_редактор11.DataGridView1.Item(5, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = Format(pz(0), "0.0000") + "; " + Format(pz(1), "0.0000")
                                    'Координаты и длина текущей строки кабель-редактора
                                    Dim FlagM As Integer = 0
                                    ' Same pipe scan as for cable lines, except that a pipe is
                                    ' placed in this piece only when its column 23 Tag equals vd2.
                                    ' Pipe rows that do not match are stepped over, and the scan
                                    ' still stops at the first non-pipe row or at the end of the
                                    ' grid.
                                    Try
                                        If m <> DataGridView1.RowCount - 1 Then
                                            Dim k As Integer = m + 1
                                            'Для каждой строки, после выделенной, проверяем
                                            'является ли она трубопроводом
                                            Do While DataGridView1.Item(6, k).Value = "Трубный блок" Or DataGridView1.Item(6, k).Value = "Труба под дорогой" Or DataGridView1.Item(6, k).Value = "Труба с футляром"
                                                'Проверяем замкнутая ли наша линия с трубопроводом
                                                If DataGridView1.Item(23, k).Tag = vd2 Then
                                                    Dim pd(2) As Double
                                                    Dim pzd(2) As Double
                                                    Dim nachaloXYtruby As String() = DataGridView1.Item(12, k).Value.ToString.Split(CChar(";"))
                                                    Dim konecXYtruby As String() = DataGridView1.Item(13, k).Value.ToString.Split(CChar(";"))
                                                    pd(0) = nachaloXYtruby(0)
                                                    pd(1) = nachaloXYtruby(1)
                                                    pzd(0) = konecXYtruby(0)
                                                    pzd(1) = konecXYtruby(1)
                                                    Dim Ds As Double = DataGridView1.Item(8, k).Value
                                                    Try
                                                        If DataGridView1.Item(9, k).Value <> "" Then Ds = DataGridView1.Item(9, k).Value
                                                    Catch ex As Exception
                                                    End Try
                                                    ' Straight gap from the piece start, or from the end
                                                    ' of the last matched pipe, to this pipe's start. It
                                                    ' becomes the length of the last cable row and is
                                                    ' cut from L_kuska, as is the pipe length after it.
                                                    Dim La As Double = Math.Sqrt((p(0) - pd(0)) * (p(0) - pd(0)) + (p(1) - pd(1)) * (p(1) - pd(1)))
                                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(La, "0.00")
                                                    L_kuska = L_kuska - La
                                                    Кабель_редактор11.DataGridView1.Rows.Add()
                                                    Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = ""
                                                    Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(6, k).Value
                                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(Ds, "0.00")
                                                    Кабель_редактор11.DataGridView1.Item(4, Кабель_редактор11.DataGridView1.RowCount - 1).Value = "--//--"
                                                    Кабель_редактор11.DataGridView1.Item(6, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, k).Value
                                                    Кабель_редактор11.DataGridView1.Item(10, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                                    L_kuska = L_kuska - Ds

                                                    p(0) = konecXYtruby(0)
                                                    p(1) = konecXYtruby(1)
                                                    FlagM = 1
                                                    Кабель_редактор11.DataGridView1.Rows.Add()
                                                    Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = ""
                                                    Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(6, m).Value
                                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(L_kuska, "0.00")
                                                    Кабель_редактор11.DataGridView1.Item(6, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, m).Value
                                                    Кабель_редактор11.DataGridView1.Item(10, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                                End If
                                                ' k advances past every pipe row, matched or not.
                                                k = k + 1
                                            Loop
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' The pipe scan is a Do loop, so Continue For here moves on to
                                    ' the next piece; the remainder row already holds L_kuska.
                                    If FlagM = 1 Then Continue For
                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(L_kuska, "0.00")
                                Else
                                    'Обработка дуговых объектов полилинии
                                    Dim pa(2) As Double
                                    Dim pza(2) As Double
                                    ' pa and pza are the arc's start and end vertices as stored in
                                    ' Link.
                                    pa = Link(vd2, 2)
                                    pza = Link(vd2, 3)
                                    ' p gets its own array, so moving it to each pipe's end below
                                    ' leaves pa unchanged. pa, the arc start, is still needed for
                                    ' the whole-arc chord and the bounding box.
                                    p = New Double(2) {pa(0), pa(1), 0}
                                    ' LS starts at the arc length and loses each arc portion and
                                    ' pipe length placed before the remainder row.
                                    Dim LS As Double = Link(vd2, 1)
                                    If m <> 0 Then
                                        ' Same row-reuse rule as for straight pieces.
                                        If Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Кабельная линия" And Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = "0,00" Then
                                        Else
                                            Кабель_редактор11.DataGridView1.Rows.Add()
                                            Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(3, m).Value
                                        End If
                                    Else
                                        Кабель_редактор11.DataGridView1.Rows.Add()
                                        Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(3, m).Value
                                    End If
                                    Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).Value = "Кабельная линия"
                                    Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = DataGridView1.Item(6, m).Value
                                    Кабель_редактор11.DataGridView1.Item(6, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, m).Value
                                    Кабель_редактор11.DataGridView1.Item(10, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                    Кабель_редактор11.DataGridView1.Item(5, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(pa(0), "0.0000") + "; " + Format(pa(1), "0.0000")
                                    Кабель_редактор11.DataGridView1.Item(5, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = Format(pza(0), "0.0000") + "; " + Format(pza(1), "0.0000")
                                    'Координаты и длина текущей строки кабель-редактора
                                    Dim FlagM As Integer = 0
                                    ' Same Tag-matched scan as for straight pieces, but the cable
                                    ' before a pipe is measured along the arc, below.
                                    Try
                                        If m <> DataGridView1.RowCount - 1 Then
                                            Dim k As Integer = m + 1
                                            'Для каждой строки, после выделенной, проверяем
                                            'является ли она трубопроводом
                                            Do While DataGridView1.Item(6, k).Value = "Трубный блок" Or DataGridView1.Item(6, k).Value = "Труба под дорогой" Or DataGridView1.Item(6, k).Value = "Труба с футляром"
                                                'Проверяем замкнутая ли наша линия с трубопроводом
                                                If DataGridView1.Item(23, k).Tag = vd2 Then
                                                    Dim pd(2) As Double
                                                    Dim pzd(2) As Double
                                                    Dim nachaloXYtruby As String() = DataGridView1.Item(12, k).Value.ToString.Split(CChar(";"))
                                                    Dim konecXYtruby As String() = DataGridView1.Item(13, k).Value.ToString.Split(CChar(";"))
                                                    pd(0) = nachaloXYtruby(0)
                                                    pd(1) = nachaloXYtruby(1)
                                                    pzd(0) = konecXYtruby(0)
                                                    pzd(1) = konecXYtruby(1)
                                                    Dim Ds As Double = DataGridView1.Item(8, k).Value
                                                    Try
                                                        If DataGridView1.Item(9, k).Value <> "" Then Ds = DataGridView1.Item(9, k).Value
                                                    Catch ex As Exception
                                                    End Try
                                                    ' Stays 0 if the geometry below throws. The cable
                                                    ' row before the pipe then shows 0.00 and LS is not
                                                    ' reduced by it.
                                                    Dim Dizd As Double = 0
                                                    Try
                                                        ' Chord from the arc start, or the end of the previous
                                                        ' matched pipe, to the pipe start.
                                                        Dim Linest As Double = Math.Sqrt(Math.Abs((p(0) - pd(0))) * Math.Abs((p(0) - pd(0))) + Math.Abs((p(1) - pd(1))) * Math.Abs((p(1) - pd(1))))
                                                        Dim R_dugi As Double = Link(vd2, 5)
                                                        ' Central angle in degrees for the chord Linest,
                                                        ' that is 2·asin(c/2R) radians times 180/π. For R =
                                                        ' 10 and Linest = 10, asin(0.5) = π/6, so AngleWw =
                                                        ' 60.
                                                        Dim AngleWw As Double = 360 * Math.Asin(Linest / (2 * R_dugi)) / (Math.PI)
                                                        Dim L3 As Double = Math.Sqrt(Math.Abs((pza(0) - pa(0))) * Math.Abs((pza(0) - pa(0))) + Math.Abs((pza(1) - pa(1))) * Math.Abs((pza(1) - pa(1))))
                                                        ' Sagitta, the arc's greatest distance from its own
                                                        ' end-to-end chord. For R = 10 and L3 = 16 it is 10
                                                        ' − 6 = 4.
                                                        Dim LWw As Double = R_dugi - Math.Sqrt(R_dugi * R_dugi - L3 * L3 / 4)
                                                        'Нашли окружность в которой проходит дуга...
                                                        Dim CC(2) As Double
                                                        CC = Link(vd2, 4)
                                                        Dim Linestob As Double = Math.Sqrt(Math.Abs((CC(0) - pd(0))) * Math.Abs((CC(0) - pd(0))) + Math.Abs((CC(1) - pd(1))) * Math.Abs((CC(1) - pd(1))))

                                                        ' A box around the arc's two end points, widened by
                                                        ' the sagitta on every side, serves as a rough test
                                                        ' of whether the pipe starts on this arc.
                                                        Dim LeftD As Double = 0
                                                        Dim RightD As Double = 0
                                                        Dim TopD As Double = 0
                                                        Dim BottomD As Double = 0
                                                        ' Sorts the X bounds so that LeftD ≤ RightD
                                                        ' whichever way the arc runs; the Y bounds below are
                                                        ' sorted the same way.
                                                        If pza(0) > pa(0) Then
                                                            RightD = pza(0) + LWw
                                                            LeftD = pa(0) - LWw
                                                        Else
                                                            RightD = pa(0) + LWw
                                                            LeftD = pza(0) - LWw
                                                        End If
                                                        If pza(1) > pa(1) Then
                                                            TopD = pza(1) + LWw
                                                            BottomD = pa(1) - LWw
                                                        Else
                                                            TopD = pa(1) + LWw
                                                            BottomD = pza(1) - LWw
                                                        End If
                                                        ' If the pipe start is inside the box, the cable
                                                        ' before the pipe is the arc length for AngleWw;
                                                        ' with R = 10 and 60 degrees that is π·10·60/180 ≈
                                                        ' 10.47. If it is outside, the whole remaining LS is
                                                        ' placed before the pipe.
                                                        If RightD >= pd(0) And LeftD <= pd(0) And TopD >= pd(1) And BottomD <= pd(1) Then
                                                            Dizd = (Math.PI * R_dugi * AngleWw) / 180
                                                        Else
                                                            Dizd = LS
                                                        End If

                                                    Catch ex As Exception
                                                    End Try
                                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(Dizd, "0.00")
                                                    ' Removes the arc portion now; the pipe's length
                                                    ' comes off after its row, and the remainder row
                                                    ' shows what is left.
                                                    LS = LS - Dizd

                                                    Кабель_редактор11.DataGridView1.Rows.Add()
                                                    Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = ""
                                                    Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(6, k).Value
                                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(Ds, "0.00")
                                                    Кабель_редактор11.DataGridView1.Item(4, Кабель_редактор11.DataGridView1.RowCount - 1).Value = "--//--"
                                                    Кабель_редактор11.DataGridView1.Item(6, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, k).Value
                                                    Кабель_редактор11.DataGridView1.Item(10, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                                    LS = LS - Ds

                                                    p(0) = konecXYtruby(0)
                                                    p(1) = konecXYtruby(1)
                                                    FlagM = 1
                                                    Кабель_редактор11.DataGridView1.Rows.Add()
                                                    Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = ""
                                                    Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(6, m).Value
                                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(LS, "0.00")
                                                    Кабель_редактор11.DataGridView1.Item(6, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, m).Value
                                                    Кабель_редактор11.DataGridView1.Item(10, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                                                End If
                                                k = k + 1
                                            Loop
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' As for straight pieces, moves on to the next piece once any
                                    ' pipe has been matched.
                                    If FlagM = 1 Then Continue For
                                    Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(LS, "0.00")
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                    ' A closed crossing is added as one row of its own length with the "--//--"
                    ' mark, like a pipe. It is not split and not scanned for pipes.
                    If DataGridView1.Item(6, m).Value = "Закрытый переход" Then
                        Dim LP As Double = DataGridView1.Item(8, m).Value
                        Try
                            If DataGridView1.Item(9, m).Value <> "" Then LP = DataGridView1.Item(9, m).Value
                        Catch ex As Exception
                        End Try

                        Кабель_редактор11.DataGridView1.Rows.Add()
                        Кабель_редактор11.DataGridView1.Item(1, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(3, m).Value
                        Кабель_редактор11.DataGridView1.Item(2, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(6, m).Value
                        Кабель_редактор11.DataGridView1.Item(3, Кабель_редактор11.DataGridView1.RowCount - 1).Value = Format(LP, "0.00")
                        Кабель_редактор11.DataGridView1.Item(4, Кабель_редактор11.DataGridView1.RowCount - 1).Value = "--//--"
                        Кабель_редактор11.DataGridView1.Item(6, Кабель_редактор11.DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, m).Value
                        Кабель_редактор11.DataGridView1.Item(10, Кабель_редактор11.DataGridView1.RowCount - 1).ToolTipText = "Показать на трассе!"
                    End If
                End If

            Next
            ' Second pass: the target grid is cut into stretches of unmarked rows between "--//--"
            ' rows. Xyz sums a stretch's length, SSX and SSY are its first and last row indices,
            ' and LL later collects the total.
            Dim Xyz As Double = 0
            Dim SSX As Integer = 0
            Dim SSY As Integer = 0
            Dim LL As Double = 0
            Try
                ' Lengths are read back from the formatted column 3 text, so they carry two
                ' decimals. An empty or unconvertible cell throws, and the empty Catch ends this
                ' pass at that row.
                For m = 0 To Кабель_редактор11.DataGridView1.RowCount - 1
                    Dim L1 As Double = Кабель_редактор11.DataGridView1.Item(3, m).Value
                    ' The first row opens the first stretch, whatever its mark.
                    If m = 0 Then
                        SSX = 0
                        Xyz = Xyz + L1
                    Else
                        ' A "--//--" row closes the open stretch. If that stretch is no longer
                        ' than Lmuft, all its rows are marked "--//--" as well, which also
                        ' overwrites any "МУФТА" text in them. Example with Lmuft at 10: for cable
                        ' 30, pipe 20, cable 5, pipe 10, the 5-long stretch is marked and the
                        ' 30-long one is not.
                        If Кабель_редактор11.DataGridView1.Item(4, m).Value = "--//--" Then
                            If Xyz <= Lmuft Then
                                For z = SSX To SSY
                                    Кабель_редактор11.DataGridView1.Item(4, z).Value = "--//--"
                                Next
                            End If
                            Xyz = 0
                            ' Puts SSY below SSX, so that a second "--//--" row directly after
                            ' this one marks nothing; Xyz is 0 then anyway.
                            SSY = SSX - 1
                        Else
                            ' The last row adds its own length and closes the open stretch.
                            If m = Кабель_редактор11.DataGridView1.RowCount - 1 Then
                                Xyz = Xyz + L1
                                ' If the row before is "--//--", this last row forms a stretch of
                                ' its own.
                                If Кабель_редактор11.DataGridView1.Item(4, m - 1).Value = "--//--" Then SSX = m
                                SSY = Кабель_редактор11.DataGridView1.RowCount - 1
                                If Xyz <= Lmuft Then
                                    For z = SSX To SSY
                                        Кабель_редактор11.DataGridView1.Item(4, z).Value = "--//--"
                                    Next
                                End If
                            Else
                                ' An unmarked row that is not the last extends the stretch. If the
                                ' row before it is "--//--", a new stretch starts here at m.
                                Xyz = Xyz + L1
                                SSY = m
                                If Кабель_редактор11.DataGridView1.Item(4, m - 1).Value = "--//--" Then
                                    SSX = m
                                End If
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            ' Third pass: sums the route length into LL and turns column 4 red for every unbroken
            ' run of "--//--" rows whose summed length reaches Lmaxb; every row is first reset to
            ' black. Example with Lmaxb at 50: adjacent pipes of 30 and 25 reach 55 at the second
            ' one, so both turn red.
            Try
                Xyz = 0
                For m = 0 To Кабель_редактор11.DataGridView1.RowCount - 1
                    Dim L1 As Double = Кабель_редактор11.DataGridView1.Item(3, m).Value
                    LL = LL + L1
                    Кабель_редактор11.DataGridView1.Item(4, m).Style.ForeColor = Color.Black
                    If Кабель_редактор11.DataGridView1.Item(4, m).Value = "--//--" Then
                        Xyz = Xyz + L1
                    Else
                        Xyz = 0
                    End If
                    If Xyz >= Lmaxb Then
                        Dim Xyzi As Integer = m
                        ' Walks back from m over the run's rows and stops at the first unmarked
                        ' row or after row 0.
                        Do While Кабель_редактор11.DataGridView1.Item(4, Xyzi).Value = "--//--"
                            Кабель_редактор11.DataGridView1.Item(4, Xyzi).Style.ForeColor = Color.Red
                            Xyzi = Xyzi - 1
                            If Xyzi = -1 Then Exit Do
                        Loop

                    End If

                Next
            Catch ex As Exception
            End Try
            Кабель_редактор11.Text = "Расстановка муфт для трассы L=" + Format(LL, "0.00") + "м"
            Кабель_редактор11.DataGridView1.CurrentCell = Nothing
            Кабель_редактор11.DataGridView1.ClearSelection()
            ' РАССТАВИТЬ and УДАЛИТЬ are offered when the route has joints to place.
            Dim Mufty As Boolean = Кабель_редактор11.DataGridView1.Rows.Cast(Of DataGridViewRow).Any(Function(r) (r.Cells(4).Value & "").Contains("МУФТА"))
            Кабель_редактор11.ToolStripButton1.Visible = Mufty : Кабель_редактор11.ToolStripButton2.Visible = Mufty
            Кабель_редактор11.Show(Me)
        Catch ex As Exception
            ' Receives any exception not absorbed above, such as unreadable coordinates on a cable
            ' line. The form is then not shown, and the rows added so far stay in its grid.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

End Class

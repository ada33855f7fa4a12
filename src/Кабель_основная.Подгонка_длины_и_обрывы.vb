' Two editing routines for cable drawing blocks. FunDLINA2023 resizes a split segment in a dynamic
' block so it spans twice the wider of two visible text attributes, keeping the segment's midpoint
' fixed. OBRVIN reads a semicolon-separated list from a block attribute, sets each item's repeat
' count from the grids of Первоначальная_База, and appends the expanded list to rezult. Both
' address late-bound collections by fixed positions and swallow every exception, so a missing item
' or wrong type leaves their outputs partly or wholly unchanged.
Imports System.Data.SqlServerCe
Imports System
Imports System.Threading.Thread
Imports System.Drawing.Printing
Imports AxAcroPDFLib
Imports Microsoft.Win32
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SQLite
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inside FunDLINA2023 the ByRef parameters of the same names hide these fields, so that method
    ''' works only on the objects the caller passes.
    ''' </summary>
    Public varAttributesBlPAM As Object
    Public vardynamicblockpropertiesBlPAM As Object
    ''' <summary>
    ''' Reads the segment start from properties 32 and 33, its length from 36 and its direction from
    ''' the rotation of attribute 3, finds the midpoint, then rewrites 36, 32 and 33 around that
    ''' same midpoint. Example: start (0,0), length 10, angle 0 and property 38 = 1 give midpoint
    ''' (5,0); half-widths 8 and 3 give length 16 and a new start of (-3,0), so the segment runs
    ''' from -3 to 13.
    ''' </summary>
    Public Sub FunDLINA2023(ByRef vardynamicblockpropertiesBlPAM As Object, ByRef varAttributesBlPAM As Object)

        Try

            ' Property 38 sets which way the segment runs from its stored point: 1 means forward
            ' along the angle, any other value backward. The same choice is used again when the
            ' new point is written.
            Dim visibility As Integer = vardynamicblockpropertiesBlPAM.item(38).value
            Dim splitByLength As Double = vardynamicblockpropertiesBlPAM.item(36).value
            ' The rotation goes straight into Cos and Sin, so it is taken as radians.
            Dim splitByAngle As Double = varAttributesBlPAM.item(3).Rotation
            Dim xyA(2) As Double
            xyA(0) = vardynamicblockpropertiesBlPAM.item(32).value
            xyA(1) = vardynamicblockpropertiesBlPAM.item(33).value
            Dim xyC(2) As Double
            ' xyC is the midpoint. Finding it from the old length lets the segment grow or shrink
            ' around a fixed center.
            If visibility = 1 Then
                xyC(0) = xyA(0) + (splitByLength / 2) * Math.Cos(splitByAngle)
                xyC(1) = xyA(1) + (splitByLength / 2) * Math.Sin(splitByAngle)
            Else
                xyC(0) = xyA(0) - (splitByLength / 2) * Math.Cos(splitByAngle)
                xyC(1) = xyA(1) - (splitByLength / 2) * Math.Sin(splitByAngle)

            End If
            Dim attlenLabel As Double = 0
            Dim attlenValue As Double = 0
            ' Straight-line distance between the insertion point and the alignment point of
            ' attribute 3, used as the half-width its text needs. The next line does the same for
            ' attribute 4.
            attlenLabel = Math.Sqrt((varAttributesBlPAM.item(3).InsertionPoint(0) - varAttributesBlPAM.item(3).TextAlignmentPoint(0)) * (varAttributesBlPAM.item(3).InsertionPoint(0) - varAttributesBlPAM.item(3).TextAlignmentPoint(0)) + (varAttributesBlPAM.item(3).InsertionPoint(1) - varAttributesBlPAM.item(3).TextAlignmentPoint(1)) * (varAttributesBlPAM.item(3).InsertionPoint(1) - varAttributesBlPAM.item(3).TextAlignmentPoint(1)))
            attlenValue = Math.Sqrt((varAttributesBlPAM.item(4).InsertionPoint(0) - varAttributesBlPAM.item(4).TextAlignmentPoint(0)) * (varAttributesBlPAM.item(4).InsertionPoint(0) - varAttributesBlPAM.item(4).TextAlignmentPoint(0)) + (varAttributesBlPAM.item(4).InsertionPoint(1) - varAttributesBlPAM.item(4).TextAlignmentPoint(1)) * (varAttributesBlPAM.item(4).InsertionPoint(1) - varAttributesBlPAM.item(4).TextAlignmentPoint(1)))
            ' When both texts are hidden, a default half-width of 15 is used. When only one is
            ' hidden, that one is set to 0, so only the other counts.
            If varAttributesBlPAM.item(3).invisible = True And varAttributesBlPAM.item(4).invisible = True Then
                attlenLabel = 15
                attlenValue = 15
            Else
                If varAttributesBlPAM.item(3).invisible = True Then attlenLabel = 0
                If varAttributesBlPAM.item(4).invisible = True Then attlenValue = 0
            End If
            ' The larger half-width wins; a tie takes the value branch, which gives the same
            ' result. The new length is twice that half-width, and the start is placed that far
            ' from the midpoint, against the direction chosen by property 38.
            If attlenLabel > attlenValue Then


                vardynamicblockpropertiesBlPAM.item(36).value = attlenLabel * 2
                If visibility = 1 Then
                    vardynamicblockpropertiesBlPAM.item(32).value = xyC(0) - attlenLabel * Math.Cos(splitByAngle)
                    vardynamicblockpropertiesBlPAM.item(33).value = xyC(1) - attlenLabel * Math.Sin(splitByAngle)
                Else
                    vardynamicblockpropertiesBlPAM.item(32).value = xyC(0) + attlenLabel * Math.Cos(splitByAngle)
                    vardynamicblockpropertiesBlPAM.item(33).value = xyC(1) + attlenLabel * Math.Sin(splitByAngle)

                End If
            Else
                vardynamicblockpropertiesBlPAM.item(36).value = attlenValue * 2
                If visibility = 1 Then
                    vardynamicblockpropertiesBlPAM.item(32).value = xyC(0) - attlenValue * Math.Cos(splitByAngle)
                    vardynamicblockpropertiesBlPAM.item(33).value = xyC(1) - attlenValue * Math.Sin(splitByAngle)
                Else
                    vardynamicblockpropertiesBlPAM.item(32).value = xyC(0) + attlenValue * Math.Cos(splitByAngle)
                    vardynamicblockpropertiesBlPAM.item(33).value = xyC(1) + attlenValue * Math.Sin(splitByAngle)

                End If
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Expands the list in attribute 0 and appends it to what rezult already holds. Each row of
    ''' spisok keeps the name, the count parsed from its prefix, how many times to write it (1
    ''' unless a grid match changes it) and a flag set on a match.
    ''' </summary>
    Public Sub OBRVIN(ByRef varAttributesBl As Object, ComboBox As Object, ByRef rezult As String)
        Try

            ' An empty attribute clears rezult instead of adding to it.
            If varAttributesBl.item(0).TextString.ToString <> "" Then
                ' Holds at most 101 entries. An entry past that throws and is dropped.
                Dim spisok(100, 3)
                Dim i = 0
                Dim stroka = ""
                ' Splits on ';' alone; the space after each separator is removed item by item
                ' below.
                Dim masstr As String() = varAttributesBl.item(0).TextString.ToString.Split(";")
                Try
                    If masstr.Length > 0 Then
                        For num = 0 To masstr.Length - 1
                          Try
                            stroka = masstr(num)
                            ' Items are separated by "; ", so one leading space is dropped. An
                            ' empty item, such as one after a trailing ";", throws here and is
                            ' skipped.
                            If stroka.Substring(0, 1) = " " Then stroka = stroka.Remove(0, 1)
                            ' "2х(name)" gives the name "name" and a count of 2. A prefix that is
                            ' not an integer drops that entry.
                            If stroka.Contains("х(") Then
                                Dim index1 = stroka.IndexOf("х(")

                                ' The name is everything from "х(" onward, with "х(" and every ")"
                                ' removed. The count is the text before "х(".
                                spisok(i, 0) = stroka.Remove(0, index1).Replace("х(", "").Replace(")", "")
                                spisok(i, 1) = CInt(stroka.Substring(0, index1))
                                spisok(i, 2) = 1
                                spisok(i, 3) = 0
                            Else
                                ' An item without a prefix keeps a count of 0, so a grid match
                                ' never changes its single repetition.
                                spisok(i, 0) = stroka
                                spisok(i, 1) = 0
                                spisok(i, 2) = 1
                                spisok(i, 3) = 0

                            End If
                            i = i + 1
                          Catch
                          End Try
                        Next
                    End If
                Catch ex As Exception

                End Try


                Try

                    ' Looks for the first DataGridView1 row whose column 1 equals the ComboBox
                    ' value. j is that row's position. If the grid is empty, no repeat counts
                    ' change.
                    For j = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                        If (ComboBox = Первоначальная_База.DataGridView1.Item(1, j).Value) Then


                            For jj = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                Try

                                    ' The DISTANCE column holds '^'-separated flags. The flag at
                                    ' position j, the matched DataGridView1 row, decides whether
                                    ' this DataGridView5 row takes part. A row with fewer parts
                                    ' throws and is skipped.
                                    Dim stroka5 = Первоначальная_База.DataGridView5.Item(DISTANCE, jj).Value.ToString.Split("^")
                                    For i5 = 0 To stroka5.Length - 1
                                        If (stroka5(j) = "1") Then
                                            Try
                                                For ii = 0 To i - 1

                                                    ' A DataGridView5 row matches an entry when its
                                                    ' columns 1 and 2, joined by a space, equal the
                                                    ' entry name. A counted entry is then written count
                                                    ' times, or count divided by 3 when column 21 is
                                                    ' "1". A later matching row overwrites an earlier
                                                    ' one.
                                                    If Первоначальная_База.DataGridView5.Item(1, jj).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, jj).Value.ToString = spisok(ii, 0) Then
                                                        spisok(ii, 3) = 1
                                                        If spisok(ii, 1) <> 0 Then
                                                            If Первоначальная_База.DataGridView5.Item(21, jj).Value.ToString = "1" Then
                                                                spisok(ii, 2) = spisok(ii, 1) / 3
                                                            Else
                                                                spisok(ii, 2) = spisok(ii, 1)
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                            ' The test does not use i5, so at most the first pass
                                            ' acts, and Exit For ends the loop.
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            Next

                            ' Only the first matching DataGridView1 row is used.
                            Exit For

                        ElseIf j = Первоначальная_База.DataGridView1.Rows.Count - 1 Then

                            ' Reached only when no DataGridView1 row matched, including the last.
                            ' Every DataGridView5 row is then compared without the DISTANCE flag,
                            ' using the same name and column 21 rules.
                            Try
                                For jj = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    Try
                                        For ii = 0 To i - 1
                                            If Первоначальная_База.DataGridView5.Item(1, jj).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, jj).Value.ToString = spisok(ii, 0) Then
                                                spisok(ii, 3) = 1
                                                If spisok(ii, 1) <> 0 Then
                                                    If Первоначальная_База.DataGridView5.Item(21, jj).Value.ToString = "1" Then
                                                        spisok(ii, 2) = spisok(ii, 1) / 3
                                                    Else
                                                        spisok(ii, 2) = spisok(ii, 1)
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try

                                Next
                            Catch ex As Exception
                            End Try

                        End If
                    Next

                Catch ex As Exception

                End Try
                Try
                    ' dlina keeps the starting length, so the trimming below removes only text
                    ' added here.
                    Dim dlina = Len(rezult)
                    For ii = 0 To i - 1
                        ' Writes each entry's name as many times as its repeat value. An entry
                        ' that matched nothing keeps 1 and is written once.
                        For P = 1 To spisok(ii, 2)
                            rezult = rezult + spisok(ii, 0) + "; "
                        Next
                    Next
                    ' Drops the trailing "; ". For example, "2х(A); B" with A matched and column
                    ' 21 not "1" gives "A; A; B". If nothing was added, rezult is left as it
                    ' was.
                    If Len(rezult) > dlina Then rezult = rezult.Substring(0, rezult.Length - 2)
                Catch ex As Exception

                End Try

            Else
                rezult = ""
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class

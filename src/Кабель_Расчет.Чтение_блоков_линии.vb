' Reads the cable route drawn on one layer of the active drawing and fills DataGridView2 with one
' row per cable-line, coupling or directional-drilling block. It makes two passes over one
' selection set. The first pass stores each pipe block's handle, insertion point, length and
' labels in the MASSIV table. The second pass builds the grid rows and attaches to each cable-line
' or coupling row the pipes that lie along its segment, flagging a pipe as taken so it lands on at
' most one row. The grid is then sorted by a numeric key parsed from each block's first attribute,
' and SORTIROVCA is called.
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Data.Common
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Text.RegularExpressions
Imports DocumentFormat.OpenXml.Packaging
Imports System.Security
Imports System.Math
Imports System.Reflection.Emit
Imports System.ComponentModel

Partial Public Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

#Region "Чертеж"

    ''' <summary>
    ''' Imaliniy is a layer name: it filters the selection and is also written to column 4 of every
    ''' row. The grid is emptied before it is refilled, so each call replaces the previous result.
    ''' Most steps sit in empty Catch blocks, so an object that cannot be read is skipped without
    ''' any message.
    ''' </summary>
    Public Sub MASSIVtab1(ByVal Imaliniy As String)
        Try
            Dim objSSet As Object = Nothing
            Dim mString As String = ""
            Dim ocount As Integer = 0
            Dim gp1(7) As Short
            Dim gv1(7) As Object
            Dim ent As Object
            Dim SelectionSets As Object
            SelectionSets = Activdoc.SelectionSets
            ' A set left over under the name "Sokol7" is deleted first, because adding a selection
            ' set whose name already exists fails.
            For Each objSS1 As Object In SelectionSets
                If objSS1.Name = "Sokol7" Then
                    objSS1.Delete()
                    Exit For
                End If
            Next objSS1

            ' Filter pairs are matched by index. Code 0 "insert" keeps block references, code 8
            ' keeps the given layer, and the -4 "<OR" / "OR>" pair wraps the block-name tests.
            gp1(0) = 0 : gv1(0) = "insert"
            gp1(1) = 8 : gv1(1) = Imaliniy
            gp1(2) = -4 : gv1(2) = "<OR"
            ' Each name pattern also admits anonymous "*U…" blocks (the backquote makes the first
            ' asterisk literal), because a dynamic block with changed properties is stored under
            ' such a name. EffectiveName is checked later to tell the kinds apart.
            gp1(3) = 2 : gv1(3) = "Кабельная линия,`*U*"
            gp1(4) = 2 : gv1(4) = "Муфта,`*U*"
            gp1(5) = 2 : gv1(5) = "ГНБ,`*U*"
            gp1(6) = 2 : gv1(6) = "Труба,`*U*"
            gp1(7) = -4 : gv1(7) = "OR>"
            objSSet = Activdoc.SelectionSets.Add("Sokol7")
            ' Mode 5 takes every object in the drawing that passes the filter, with no point
            ' input.
            objSSet.Select(5, , , gp1, gv1)
            ProgressBar1.Minimum = 0
            ProgressBar1.Value = 0
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True
            ' Maximum allows three steps per selected object; each of the two passes below
            ' advances the bar once per object.
            ProgressBar1.Maximum = objSSet.Count * 3

            ''''''''''''''''''''''''''''''''массив для кабельных линий----------------------------------------
            DataGridView2.RowCount = 0
            ' MASSIV holds one pipe per row, rows 0 to 10000. Column 0 is the handle; 1 and 2 are
            ' insertion X and Y; 3 is the pipe kind; 5 is the length text; 6 is the first
            ' attribute; 8 and 9 are the start and end points as text; 10 is the pipe name. Column
            ' 20 is "1" while the pipe is free and "0" once a line has claimed it. mm counts the
            ' filled rows.
            Dim MASSIV(10000, 20) As Object
            Dim mm = 0
            Try

                Dim pointstek(2) As Double, pointstekz(2) As Double
                ' First pass reads only pipe blocks, because the second pass needs the complete
                ' pipe list before it can match pipes to lines.
                For Each acadObject In objSSet
                    ProgressBar1.PerformStep()

                    If acadObject.ObjectName = "AcDbBlockReference" Then
                        If acadObject.EffectiveName = "Труба" Then
                            ' If any read fails, mm is not incremented, so the next pipe
                            ' overwrites this partly filled row.
                            Try
                                Dim Attributes As Object = acadObject.GetAttributes
                                ' Dynamic properties are read by position in the returned array,
                                ' so every index used in this method depends on the property order
                                ' of the block definition.
                                Dim dynBlockProperties As Object = acadObject.GetDynamicBlockProperties
                                pointstek = acadObject.Insertionpoint
                                MASSIV(mm, 0) = acadObject.Handle
                                MASSIV(mm, 1) = pointstek(0)
                                MASSIV(mm, 2) = pointstek(1)
                                ' Property 5 is the pipe layout option. The three groups of values
                                ' map to a block of pipes, a pipe under a road, or a pipe in a
                                ' casing; any other value leaves column 3 empty.
                                If dynBlockProperties(5).value = "1) На 1 ЛИНИЮ" Or dynBlockProperties(5).value = "2) На 2 ЛИНИИ" Or dynBlockProperties(5).value = "3) На 3 ЛИНИИ" Then MASSIV(mm, 3) = "Трубный блок"
                                If dynBlockProperties(5).value = "6) Под дорогой 1 Линия" Or dynBlockProperties(5).value = "7) Под дорогой 2 Линии" Or dynBlockProperties(5).value = "8) Под дорогой 3 Линии" Then MASSIV(mm, 3) = "Труба под дорогой"
                                If dynBlockProperties(5).value = "4) С футляром d710" Then MASSIV(mm, 3) = "Труба с футляром"
                                ' Property 0 is used as the pipe length and is stored with two
                                ' decimals and a decimal comma; for example, 12.5 becomes "12,50".
                                MASSIV(mm, 5) = Format(dynBlockProperties(0).value, "0.00").Replace(".", ",")
                                MASSIV(mm, 6) = Attributes(0).TextString
                                pointstek(2) = CSng(0)
                                ' The end point lies one length away from the insertion point,
                                ' along the angle in property 1 taken in radians. For example,
                                ' length 10 at angle 0 from (2,3) gives (12,3).
                                pointstekz(0) = pointstek(0) + dynBlockProperties(0).value * Cos(dynBlockProperties(1).value)
                                pointstekz(1) = pointstek(1) + dynBlockProperties(0).value * Sin(dynBlockProperties(1).value)
                                pointstekz(2) = 0
                                MASSIV(mm, 8) = Format(pointstek(0), "0.0000") & "; " & Format(pointstek(1), "0.0000")
                                MASSIV(mm, 9) = Format(pointstekz(0), "0.0000") & "; " & Format(pointstekz(1), "0.0000")
                                Try
                                    Dim naimTruby As String = ""
                                    ' The name is the text after the first '#' in attribute 6.
                                    ' Without a '#', IndexOf gives -1, so Remove(0, 0) keeps the
                                    ' whole text; a missing attribute only leaves column 10 unset.
                                    naimTruby = Attributes(6).TextString
                                    naimTruby = naimTruby.Remove(0, naimTruby.IndexOf("#") + 1)
                                    MASSIV(mm, 10) = naimTruby
                                Catch ex As Exception

                                End Try
                                ' The new pipe starts free, so any line in the second pass may
                                ' claim it.
                                MASSIV(mm, 20) = "1"
                                mm = mm + 1
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            Try

                ' Second pass turns each cable-line, coupling or drilling block into one grid row.
                ' ent and acadObject refer to the same object.
                For Each acadObject In objSSet
                    ProgressBar1.PerformStep()
                    If acadObject.ObjectName = "AcDbBlockReference" Then
                        ent = acadObject
                        ' Start and end arrays are created anew for each object, so the pipe
                        ' matching below only ever sees the current block's points.
                        Dim pointstek(2) As Double, pointstekz(2) As Double
                        If acadObject.EffectiveName = "Кабельная линия" Or acadObject.EffectiveName = "Муфта" Or acadObject.EffectiveName = "ГНБ" Then
                            Dim Attributes As Object = ent.GetAttributes
                            Dim dynBlockProperties As Object = ent.GetDynamicBlockProperties
                            Dim Pointd As Object = ent.Insertionpoint
                            ' A failure inside this Try abandons the rest of the object's row. If
                            ' it happens after Rows.Add, the row stays in the grid with the
                            ' columns filled so far.
                            Try
                                mString = Attributes(0).TextString
                                Dim rString = mString
                                ' Picks the digit runs out of the first attribute's text; for
                                ' example, "12-3" yields "12" and "3".
                                Dim mMatch = System.Text.RegularExpressions.Regex.Matches(rString, "[0-9]+(\[0-9]+)?").Cast(Of Object)().[Select](Function(M) DirectCast(M, System.Text.RegularExpressions.Match)).[Select](Function(m) m.Groups(0).Value).ToArray()
                                DataGridView2.Rows.Add()
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = ent.Handle
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = mString
                                ' Column 3 sort key is the first number × 10000 plus the second.
                                ' "12" gives 120000 and "12-3" gives 120003, so second numbers up
                                ' to 9999 order within their main number.
                                If mMatch.Length = 1 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(mMatch(0)) * 10000
                                If mMatch.Length = 2 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(mMatch(0)) * 10000 + CDbl(mMatch(1))
                                ' Text with no number or with more than two numbers is marked
                                ' "-//-" and gets the key 900000000, which sorts after every key
                                ' whose first number is below 90000.
                                If mMatch.Length <> 1 And mMatch.Length <> 2 Then
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = "-//-"
                                    DataGridView2.Item(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                                End If
                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = Imaliniy
                                If acadObject.EffectiveName = "Кабельная линия" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = acadObject.EffectiveName
                                    ' Property 8 is the line variant. For the "15) Точка" variant,
                                    ' column 8 gets "0"; otherwise it gets property 3 as text.
                                    If dynBlockProperties(8).value = "15) Точка" Then DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = "0" Else DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(dynBlockProperties(3).value)
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = Attributes(1).TextString
                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = Attributes(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Attributes(4).TextString
                                    pointstek = ent.Insertionpoint
                                    pointstek(2) = CSng(0)
                                    ' End point uses length property 3 and angle property 4 in
                                    ' radians. Columns 12 and 13 receive the point arrays
                                    ' themselves, not text.
                                    pointstekz(0) = pointstek(0) + dynBlockProperties(3).value * Cos(dynBlockProperties(4).value)
                                    pointstekz(1) = pointstek(1) + dynBlockProperties(3).value * Sin(dynBlockProperties(4).value)
                                    pointstekz(2) = CSng(0)
                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = pointstek
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = pointstekz

                                    Try
                                        Dim geometriya_sv As String = ""
                                        ' Column 17 gets a '^'-separated string: property 8 as is,
                                        ' then properties 24, 26, 32, 13 and 38 with decimal
                                        ' commas, then three flags from properties 40, 15 and 41.
                                        ' Each flag is "1" only when its property equals 1, else
                                        ' "0".
                                        geometriya_sv = dynBlockProperties(8).value & "^" & CStr(dynBlockProperties(24).value).Replace(".", ",") & "^" & CStr(dynBlockProperties(26).value).Replace(".", ",")
                                        geometriya_sv = geometriya_sv & "^" & CStr(dynBlockProperties(32).value).Replace(".", ",") & "^" & CStr(dynBlockProperties(13).value).Replace(".", ",") & "^" & CStr(dynBlockProperties(38).value).Replace(".", ",")
                                        If dynBlockProperties(40).value = 1 Then geometriya_sv = geometriya_sv & "^1" Else geometriya_sv = geometriya_sv & "^0"
                                        If dynBlockProperties(15).value = 1 Then geometriya_sv = geometriya_sv & "^1" Else geometriya_sv = geometriya_sv & "^0"
                                        If dynBlockProperties(41).value = 1 Then geometriya_sv = geometriya_sv & "^1" Else geometriya_sv = geometriya_sv & "^0"
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = geometriya_sv
                                    Catch ex As Exception

                                    End Try
                                    Dim MULTIPLELEADER1 As String = ""
                                    Dim MULTIPLELEADER2 As String = ""

                                    ' Attribute 5 carries the leader text for a cable line.
                                    MULTIPLELEADER1 = Attributes(5).TextString
                                    ' Text after the first '#' goes to column 18 and text before
                                    ' it to the Tag of column 24, whose Value takes the pipe list
                                    ' below. Without '#', the whole text goes to 18 and the Tag
                                    ' gets "".
                                    MULTIPLELEADER1 = MULTIPLELEADER1.Remove(0, MULTIPLELEADER1.IndexOf("#") + 1)

                                    If Attributes(5).TextString.ToString.Contains("#") Then

                                        MULTIPLELEADER2 = Attributes(5).TextString.Substring(0, Attributes(5).TextString.IndexOf("#"))
                                    Else
                                        MULTIPLELEADER2 = ""
                                    End If


                                    'для бда
                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = MULTIPLELEADER1
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = MULTIPLELEADER2
                                End If
                                ' Coupling rows follow the cable-line layout, except that column 8
                                ' is always property 3 and column 14 takes attribute 5.
                                If acadObject.EffectiveName = "Муфта" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = acadObject.EffectiveName
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(dynBlockProperties(3).value)
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = Attributes(1).TextString
                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = Attributes(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Attributes(4).TextString
                                    pointstek = ent.Insertionpoint
                                    pointstek(2) = CSng(0)
                                    pointstekz(0) = pointstek(0) + dynBlockProperties(3).value * Cos(dynBlockProperties(4).value)
                                    pointstekz(1) = pointstek(1) + dynBlockProperties(3).value * Sin(dynBlockProperties(4).value)
                                    pointstekz(2) = CSng(0)
                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = pointstek
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = pointstekz
                                    DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = Attributes(5).TextString
                                    Try
                                        Dim geometriya_sv As String = ""
                                        geometriya_sv = dynBlockProperties(8).value & "^" & CStr(dynBlockProperties(24).value).Replace(".", ",") & "^" & CStr(dynBlockProperties(26).value).Replace(".", ",")
                                        geometriya_sv = geometriya_sv & "^" & CStr(dynBlockProperties(32).value).Replace(".", ",") & "^" & CStr(dynBlockProperties(13).value).Replace(".", ",") & "^" & CStr(dynBlockProperties(38).value).Replace(".", ",")
                                        If dynBlockProperties(40).value = 1 Then geometriya_sv = geometriya_sv & "^1" Else geometriya_sv = geometriya_sv & "^0"
                                        If dynBlockProperties(15).value = 1 Then geometriya_sv = geometriya_sv & "^1" Else geometriya_sv = geometriya_sv & "^0"
                                        If dynBlockProperties(41).value = 1 Then geometriya_sv = geometriya_sv & "^1" Else geometriya_sv = geometriya_sv & "^0"
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = geometriya_sv
                                    Catch ex As Exception

                                    End Try
                                    Dim MULTIPLELEADER1 As String = ""
                                    Dim MULTIPLELEADER2 As String = ""
                                    Dim MULTIPLELEADER3 As String = ""
                                    Dim leaderParts() As String
                                    ' A coupling's leader text comes from attribute 20 instead of
                                    ' attribute 5; the part after '#' goes to column 18, as for
                                    ' cable lines.
                                    MULTIPLELEADER1 = Attributes(20).TextString
                                    MULTIPLELEADER1 = MULTIPLELEADER1.Remove(0, MULTIPLELEADER1.IndexOf("#") + 1)

                                    If Attributes(20).TextString.ToString.Contains("#") Then

                                        MULTIPLELEADER2 = Attributes(20).TextString.Substring(0, Attributes(20).TextString.IndexOf("#"))
                                    Else
                                        MULTIPLELEADER2 = ""
                                    End If


                                    ' The part before '#' is split at '^'. Without a '^'
                                    ' MULTIPLELEADER3 stays empty.
                                    leaderParts = MULTIPLELEADER2.Split("^")
                                    ' For example, "A^B#C" gives column 18 "C", Tag of column 24
                                    ' "A" and Tag of column 25 "B".
                                    MULTIPLELEADER2 = leaderParts(0)
                                    If leaderParts.Length > 1 Then MULTIPLELEADER3 = leaderParts(1)
                                    'для бда
                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = MULTIPLELEADER1
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = MULTIPLELEADER2
                                    DataGridView2.Item(25, DataGridView2.RowCount - 1).Tag = MULTIPLELEADER3
                                    'для бда
                                    DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = Attributes(6).TextString & "^" & Attributes(7).TextString & "^" & Attributes(8).TextString & "^" & Attributes(9).TextString & "^" & Attributes(10).TextString _
                                & "^" & Attributes(11).TextString & "^" & Attributes(12).TextString & "^" & Attributes(13).TextString & "^" & Attributes(14).TextString & "^" & Attributes(15).TextString _
                                & "^" & Attributes(16).TextString & "^" & Attributes(17).TextString

                                    ' Column 23 holds attributes 6 to 17 joined by '^', always
                                    ' twelve fields in order even when some are empty. Column 15
                                    ' is set to True only when property 58 is "С колодцем".
                                    If dynBlockProperties(58).value = "С колодцем" Then DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = True
                                End If

                                ' Drilling blocks use another property layout: the length is
                                ' property 4 and the angle is property 5, and column 15 is set to
                                ' an empty string.
                                If acadObject.EffectiveName = "ГНБ" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = acadObject.EffectiveName
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(dynBlockProperties(4).value)
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = Attributes(1).TextString
                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = Attributes(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Attributes(4).TextString
                                    pointstek = ent.Insertionpoint
                                    pointstek(2) = CSng(0)
                                    pointstekz(0) = pointstek(0) + dynBlockProperties(4).value * Cos(dynBlockProperties(5).value)
                                    pointstekz(1) = pointstek(1) + dynBlockProperties(4).value * Sin(dynBlockProperties(5).value)
                                    pointstekz(2) = CSng(0)
                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = pointstek
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = pointstekz
                                    DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = ""
                                    Try
                                        Dim geometriya_sv As String = ""
                                        ' The drilling geometry string holds properties 13, 32 and
                                        ' 34 as they are, then properties 26, 28 and 30 multiplied
                                        ' by 1000 and rounded; for example, 0.25 becomes 250.
                                        geometriya_sv = dynBlockProperties(13).value & "^" & dynBlockProperties(32).value & "^" & dynBlockProperties(34).value
                                        geometriya_sv = geometriya_sv & "^" & Math.Round(dynBlockProperties(26).value * 1000) & "^" & Math.Round(dynBlockProperties(28).value * 1000) & "^" & Math.Round(dynBlockProperties(30).value * 1000)
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = geometriya_sv
                                    Catch ex As Exception

                                    End Try
                                    Dim MULTIPLELEADER1 As String = ""
                                    Dim MULTIPLELEADER2 As String = ""
                                    ' Drilling leader text comes from attribute 7 and is split at
                                    ' '#' as for cable lines.
                                    MULTIPLELEADER1 = Attributes(7).TextString
                                    MULTIPLELEADER1 = MULTIPLELEADER1.Remove(0, MULTIPLELEADER1.IndexOf("#") + 1)
                                    If Attributes(7).TextString.ToString.Contains("#") Then

                                        MULTIPLELEADER2 = Attributes(7).TextString.Substring(0, Attributes(7).TextString.IndexOf("#"))
                                    Else
                                        MULTIPLELEADER2 = ""
                                    End If
                                    'для бда
                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = MULTIPLELEADER1
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = MULTIPLELEADER2

                                    ' For the "7) Кривое ГНБ" variant, column 14 takes attribute 5
                                    ' with the MText code "\W0.8000;" removed and each "\P"
                                    ' paragraph break turned into a line break. Other variants
                                    ' take attribute 6 unchanged.
                                    If dynBlockProperties(13).value = "7) Кривое ГНБ" Then DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = Attributes(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbCrLf) Else DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = Attributes(6).TextString

                                End If

                                ' These four strings collect the matched pipes' lengths, first
                                ' attributes, names and handles, each joined with ';' in the same
                                ' order, so position k in every list refers to the same pipe.
                                ' Drilling rows keep them empty.
                                Dim dlinyPlanTrub As String = ""
                                Dim dlinyUstanTrub As String = ""
                                Dim naimenTrub As String = ""
                                Dim handlyTrub As String = ""
                                Try
                                    If acadObject.EffectiveName = "Кабельная линия" Or acadObject.EffectiveName = "Муфта" Then

                                        Dim Dmin As Double

                                        ' kolvostyk only marks that a first pipe has been added,
                                        ' so that later pipes are prefixed with ';'.
                                        Dim kolvostyk As Integer = 0
                                        ' For single-line variants, a pipe belongs to the segment
                                        ' when its insertion point lies on it: the distances to
                                        ' both ends add up to the segment length, compared at
                                        ' three decimals. With ends (0,0) and (10,0), a pipe at
                                        ' (4,0) gives 6 + 4 = 10, a match; at (4,1) the sum is
                                        ' about 10.21, so no match.
                                        If dynBlockProperties(8).value = "1) 1 Линия" Or dynBlockProperties(8).value = "2) 1 Линия с ВОЛС" Then
                                            Dmin = Math.Sqrt(((pointstek(0) - pointstekz(0)) * (pointstek(0) - pointstekz(0)) + (pointstek(1) - pointstekz(1)) * (pointstek(1) - pointstekz(1))))

                                            For f = 0 To mm - 1
                                                If MASSIV(f, 20) = "1" Then
                                                    Dim d11 As Double
                                                    Dim d22 As Double
                                                    d11 = Math.Sqrt(((MASSIV(f, 1) - pointstekz(0)) * (MASSIV(f, 1) - pointstekz(0)) + (MASSIV(f, 2) - pointstekz(1)) * (MASSIV(f, 2) - pointstekz(1))))
                                                    d22 = Math.Sqrt(((pointstek(0) - MASSIV(f, 1)) * (pointstek(0) - MASSIV(f, 1)) + (pointstek(1) - MASSIV(f, 2)) * (pointstek(1) - MASSIV(f, 2))))
                                                    If Format(d11 + d22, "0.000") = Format(Dmin, "0.000") Then
                                                        If kolvostyk = 0 Then
                                                            dlinyPlanTrub = MASSIV(f, 5)
                                                        Else
                                                            dlinyPlanTrub = dlinyPlanTrub & ";" & MASSIV(f, 5)
                                                        End If
                                                        If kolvostyk = 0 Then
                                                            dlinyUstanTrub = MASSIV(f, 6)
                                                        Else
                                                            dlinyUstanTrub = dlinyUstanTrub & ";" & MASSIV(f, 6)
                                                        End If
                                                        If kolvostyk = 0 Then
                                                            naimenTrub = MASSIV(f, 10)
                                                        Else
                                                            naimenTrub = naimenTrub & ";" & MASSIV(f, 10)
                                                        End If
                                                        If kolvostyk = 0 Then
                                                            handlyTrub = MASSIV(f, 0)
                                                        Else
                                                            handlyTrub = handlyTrub & ";" & MASSIV(f, 0)
                                                        End If

                                                        kolvostyk = 1
                                                        ' Marking the pipe "0" keeps it off every later row.
                                                        ' Rows are handled in selection order, so the first
                                                        ' matching line claims a shared pipe.
                                                        MASSIV(f, 20) = "0"
                                                    End If
                                                End If
                                            Next
                                        Else
                                            ' For other variants the pipe may sit beside the axis.
                                            ' Its distance h from the line through the two ends
                                            ' comes from the triangle's area by Heron's formula: h
                                            ' = 2 × area / length.
                                            Dmin = Math.Sqrt(((pointstek(0) - pointstekz(0)) * (pointstek(0) - pointstekz(0)) + (pointstek(1) - pointstekz(1)) * (pointstek(1) - pointstekz(1))))
                                            For f = 0 To mm - 1
                                                If MASSIV(f, 20) = "1" Then
                                                    Dim d11 As Double
                                                    Dim d22 As Double
                                                    d11 = Math.Sqrt(((MASSIV(f, 1) - pointstekz(0)) * (MASSIV(f, 1) - pointstekz(0)) + (MASSIV(f, 2) - pointstekz(1)) * (MASSIV(f, 2) - pointstekz(1))))
                                                    d22 = Math.Sqrt(((pointstek(0) - MASSIV(f, 1)) * (pointstek(0) - MASSIV(f, 1)) + (pointstek(1) - MASSIV(f, 2)) * (pointstek(1) - MASSIV(f, 2))))
                                                    Dim p As Double
                                                    Dim s As Double
                                                    Dim h As Double

                                                    p = (Dmin + d11 + d22) / 2
                                                    ' Math.Max stops the product from going slightly
                                                    ' negative through rounding when the three points
                                                    ' are nearly in line, which would make Sqrt return
                                                    ' NaN.
                                                    s = Math.Sqrt(Math.Max(0.0, p * (p - Dmin) * (p - d11) * (p - d22)))
                                                    h = ((2 * s) / Dmin)

                                                    ' A pipe matches when h minus a 0.001 tolerance is
                                                    ' within property 24 (both rounded to three
                                                    ' decimals), and the pipe is nearer to each end than
                                                    ' the ends are to each other. With ends (0,0) and
                                                    ' (10,0) and a pipe at (4,0.5): d11 ≈ 6.021, d22 ≈
                                                    ' 4.031, p ≈ 10.026, area ≈ 2.5, h = 0.5. It matches
                                                    ' when property 24 is 0.499 or more.
                                                    If Math.Round(h - 0.001, 3) <= Math.Round(CDbl(dynBlockProperties(24).value), 3) And Dmin > d11 And Dmin > d22 Then

                                                        If kolvostyk = 0 Then
                                                            dlinyPlanTrub = MASSIV(f, 5)
                                                        Else
                                                            dlinyPlanTrub = dlinyPlanTrub & ";" & MASSIV(f, 5)
                                                        End If
                                                        If kolvostyk = 0 Then
                                                            dlinyUstanTrub = MASSIV(f, 6)
                                                        Else
                                                            dlinyUstanTrub = dlinyUstanTrub & ";" & MASSIV(f, 6)
                                                        End If
                                                        If kolvostyk = 0 Then
                                                            naimenTrub = MASSIV(f, 10)
                                                        Else
                                                            naimenTrub = naimenTrub & ";" & MASSIV(f, 10)
                                                        End If
                                                        If kolvostyk = 0 Then
                                                            handlyTrub = MASSIV(f, 0)
                                                        Else
                                                            handlyTrub = handlyTrub & ";" & MASSIV(f, 0)
                                                        End If
                                                        kolvostyk = 1
                                                        MASSIV(f, 20) = "0"
                                                    End If
                                                End If
                                            Next f
                                        End If


                                    End If
                                Catch ex As Exception

                                End Try


                                ' Column 24's Value takes the pipe lengths, while its Tag, set
                                ' earlier, keeps the leader prefix. Columns 25 to 27 take the
                                ' pipes' first attributes, names and handles.
                                DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = dlinyPlanTrub
                                DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = dlinyUstanTrub
                                DataGridView2.Item(26, DataGridView2.RowCount - 1).Value = naimenTrub
                                DataGridView2.Item(27, DataGridView2.RowCount - 1).Value = handlyTrub

                                'блоки со значениями
                                DataGridView2.Item(28, DataGridView2.RowCount - 1).Value = Attributes
                                ' Columns 28 and 29 keep the attribute and dynamic-property arrays
                                ' exactly as the block returned them, alongside the parsed values.
                                DataGridView2.Item(29, DataGridView2.RowCount - 1).Value = dynBlockProperties
                                'блоки со значениями
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next acadObject
            Catch ex As Exception

            End Try
            Try
                ' Sorting by column 3 puts the rows in key order before SORTIROVCA runs. A failed
                ' sort is ignored, and SORTIROVCA still runs.
                DataGridView2.Sort(DataGridView2.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
            SORTIROVCA()

        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class

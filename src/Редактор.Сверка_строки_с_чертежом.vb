' Checks one row of DataGridView1 against the block it names in the active drawing and marks where
' they differ. The row keeps the block's handle in column 0. IZMENENIE resolves that handle and
' reads the block's attributes, dynamic properties, layer, insertion point and containing group,
' then compares them with the row's cells column by column. The first mismatch stops the
' comparison, and each checked cell gets a tooltip of "На трассе: " followed by the drawing's
' value. Column 3's back color then shows the outcome, and Regex splits the first attribute's text
' into a label and a number.
Imports System.Text.RegularExpressions

Partial Public Class Редактор
    Inherits Form

#Region "Изменение"
    ''' <summary>
    ''' Compares row i with its block. i is untyped and passed ByRef, but the code only reads it as
    ''' a row index. The nested Try blocks swallow every failure, so the caller never sees an error.
    ''' A failure after the block has been resolved lands in the Catch that sits past the coloring
    ''' step, so column 3 keeps its old color and any tooltips already written stay.
    ''' </summary>
    Public Sub IZMENENIE(ByRef i)
        Try
            Dim BLOCK As Object = Nothing
            Dim Attributes As Object
            Dim Проп As Object
            Dim s As String = ""
            Dim Actionname As String = ""
            Dim Массив(2) As Double
            Dim ВтораяТочка(2) As Double
            ' x is the mismatch flag read at the coloring step. A value of 1 paints column 3
            ' yellow and 0 paints it white. Both the missing-block path and every mismatch branch
            ' set it to 1.
            Dim x As Integer = 0
            ' Nothing is checked unless the document held in Activdoc is the active one.
            If Activdoc.Active = True Then
                Try
                    ' Only rows whose column 1 cell holds True and that are visible are compared.
                    ' Hidden or unticked rows keep their tooltips and color unchanged.
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        Try
                            Try
                                Try
                                    ' While AutoCAD is not quiescent, the row is left as it is and
                                    ' the method returns. If reading the state itself throws, the
                                    ' empty Catch lets the check go on.
                                    If AcadApp.GetAcadState.IsQuiescent = False Then
                                        Exit Sub
                                    Else

                                    End If
                                Catch ex As Exception
                                End Try
                                ' Column 0 holds the block's handle as text. HandleToObject throws
                                ' when no object in the drawing has that handle, for example after
                                ' the block was erased, and control passes to the Catch below.
                                BLOCK = Activdoc.HandleToObject(DataGridView1.Item(0, i).Value)
                            Catch ex As Exception
                                ' A block that cannot be resolved counts as a mismatch. Column 3
                                ' gets the deleted tooltip, and the jump skips every comparison,
                                ' so the row turns yellow unless column 3 is already green.
                                x = 1
                                If DataGridView1.Item(3, i).ToolTipText <> ("УДАЛЕН!!!") Then
                                    DataGridView1.Item(3, i).ToolTipText = "УДАЛЕН!!!"
                                End If
                                GoTo Окраска
                            End Try
                            ' Attributes and Проп are read by position, so each column check
                            ' depends on the block keeping its attribute order and property order.
                            ' Проп(0) and Проп(1) are read outside any local Try, so a block
                            ' without them ends the check through the outer Catch.
                            Attributes = BLOCK.GetAttributes
                            Проп = BLOCK.GetDynamicBlockProperties
                            ' Attributes(1) holds two parts split by the MText paragraph code
                            ' "\P". The part before it feeds columns 2 and 3, and the part after
                            ' it feeds column 10.
                            s = Attributes(1).TextString
                            ' Everything from "\P" onward is cut, then "{\L" and "}" are stripped,
                            ' so "{\LA15}\Pxyz" becomes s = "A15". Text with no "\P" makes IndexOf
                            ' return -1, Remove throws, and the outer Catch ends the check without
                            ' any tooltip or color change.
                            s = s.Remove(s.IndexOf("\P"), s.Length - s.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                            ' The pattern matches runs of digits with an optional dot and
                            ' fraction. "A1-15.5" yields "1" and "15.5"; a minus sign never
                            ' becomes part of a number.
                            Dim pattern As String = "[0-9]+(\.[0-9]+)?"
                            ' numbers holds each match's text in the order it appears in s.
                            Dim numbers() As String = (From M As Match In Regex.Matches(s, pattern) Select M.Groups(0).Value).ToArray

                            Try
                                ' Actionname ends up as the name of the first group that contains
                                ' this block, or stays empty if no group does. Column 6 is later
                                ' compared with it.
                                Actionname = ""

                                ' Groups are scanned in collection order and their members are
                                ' matched by handle. The inner Exit For leaves only the member
                                ' loop, so the non-empty test below is what stops the group loop
                                ' at the first hit.
                                For b = 0 To Activdoc.Groups.Count - 1
                                    For i1 = 0 To Activdoc.Groups.Item(b).Count - 1
                                        If Activdoc.Groups.Item(b).Item(i1).Handle = BLOCK.Handle Then
                                            ' Any error while walking the groups is swallowed, and
                                            ' the name found so far, or the empty string, is used.
                                            Actionname = Activdoc.Groups.Item(b).Name
                                            Exit For
                                        End If
                                    Next
                                    If Actionname <> "" Then
                                        Exit For
                                    End If
                                Next
                            Catch addEd As Exception

                            End Try
                            ' x is reset here so that only mismatches found by the comparisons
                            ' below mark the row.
                            x = 0
                            ' With exactly one number, the label is s with that number removed
                            ' wherever it occurs. For s = "A15", column 2 is compared with "A" and
                            ' column 3 with 15.
                            If numbers.Length = 1 Then
                                ' A label mismatch writes the drawing's label into the tooltip and
                                ' jumps to coloring, skipping all later columns. Tooltips are
                                ' assigned only when their text differs, so an unchanged tooltip
                                ' is not rewritten.
                                If DataGridView1.Item(2, i).Value <> s.Replace(numbers(0), "") Then
                                    x = 1
                                    If DataGridView1.Item(2, i).ToolTipText <> ("На трассе: " & s.Replace(numbers(0), "")) Then
                                        DataGridView1.Item(2, i).ToolTipText = "На трассе: " & s.Replace(numbers(0), "")
                                    End If
                                    GoTo Окраска
                                Else
                                    ' On a match the tooltip is still refreshed, so every checked
                                    ' cell's tooltip shows the drawing's current value, matched or
                                    ' not.
                                    If DataGridView1.Item(2, i).ToolTipText <> ("На трассе: " & s.Replace(numbers(0), "")) Then
                                        DataGridView1.Item(2, i).ToolTipText = "На трассе: " & s.Replace(numbers(0), "")
                                    End If
                                End If
                            Else
                                ' With two or more numbers, the label is s minus as many
                                ' trailing characters as numbers(1) has, and the number is
                                ' numbers(1). "A1-15" gives numbers {"1","15"}, label "A1-" and
                                ' number 15. This is right only when the second number ends s.
                                ' With no number at all, numbers(1) throws and the outer Catch
                                ' ends the call.
                                If DataGridView1.Item(2, i).Value <> s.Substring(0, s.Length - numbers(1).Length) Then
                                    x = 1
                                    If DataGridView1.Item(2, i).ToolTipText <> ("На трассе: " & (s.Substring(0, s.Length - numbers(1).Length))) Then
                                        DataGridView1.Item(2, i).ToolTipText = "На трассе: " & (s.Substring(0, s.Length - numbers(1).Length))
                                    End If
                                    ' The GoTo jumps for columns 2 and 3 are needed because these
                                    ' checks are sequential blocks rather than nested ones.
                                    ' Without them a mismatch would fall through to the next
                                    ' check.
                                    GoTo Окраска
                                Else
                                    If DataGridView1.Item(2, i).ToolTipText <> ("На трассе: " & (s.Substring(0, s.Length - numbers(1).Length))) Then
                                        DataGridView1.Item(2, i).ToolTipText = "На трассе: " & (s.Substring(0, s.Length - numbers(1).Length))
                                    End If
                                End If
                            End If
                            ' Column 3 is compared as a number. CInt converts the matched text, so
                            ' "15" matches a cell holding 15. The number used is the same one that
                            ' was split off the label above.
                            If numbers.Length = 1 Then
                                If DataGridView1.Item(3, i).Value <> CInt(numbers(0)) Then
                                    x = 1
                                    If DataGridView1.Item(3, i).ToolTipText <> ("На трассе: " & numbers(0)) Then
                                        DataGridView1.Item(3, i).ToolTipText = "На трассе: " & numbers(0)
                                    End If
                                    GoTo Окраска
                                Else
                                    If DataGridView1.Item(3, i).ToolTipText <> ("На трассе: " & numbers(0)) Then
                                        DataGridView1.Item(3, i).ToolTipText = "На трассе: " & numbers(0)
                                    End If
                                End If
                            Else
                                ' With two or more numbers, the second one is compared, which
                                ' agrees with the label rule above. For "A1-15", column 3 is
                                ' compared with 15 and "1" is ignored.
                                If DataGridView1.Item(3, i).Value <> CInt(numbers(1)) Then
                                    x = 1
                                    If DataGridView1.Item(3, i).ToolTipText <> ("На трассе: " & numbers(1)) Then
                                        DataGridView1.Item(3, i).ToolTipText = "На трассе: " & numbers(1)
                                    End If
                                    GoTo Окраска
                                Else
                                    If DataGridView1.Item(3, i).ToolTipText <> ("На трассе: " & numbers(1)) Then
                                        DataGridView1.Item(3, i).ToolTipText = "На трассе: " & numbers(1)
                                    End If
                                End If
                            End If
                            ' From column 4 onward, each check sits in the Else branch of the one
                            ' before it. The first mismatch therefore ends the chain without a
                            ' GoTo, and control falls through to coloring. Column 4 is compared
                            ' with Attributes(4).
                            If DataGridView1.Item(4, i).Value <> Attributes(4).TextString Then
                                x = 1
                                If DataGridView1.Item(4, i).ToolTipText <> ("На трассе: " + Attributes(4).TextString) Then
                                    DataGridView1.Item(4, i).ToolTipText = "На трассе: " + Attributes(4).TextString
                                End If
                            Else
                                ' On a match the tooltip is refreshed and the next column is
                                ' checked inside this branch.
                                If DataGridView1.Item(4, i).ToolTipText <> ("На трассе: " + Attributes(4).TextString) Then
                                    DataGridView1.Item(4, i).ToolTipText = "На трассе: " + Attributes(4).TextString
                                End If
                                ' Column 5 holds the name of the block's layer.
                                If DataGridView1.Item(5, i).Value <> BLOCK.Layer Then
                                    x = 1
                                    If DataGridView1.Item(5, i).ToolTipText <> ("На трассе: " + BLOCK.Layer) Then
                                        DataGridView1.Item(5, i).ToolTipText = "На трассе: " + BLOCK.Layer
                                    End If
                                Else
                                    If DataGridView1.Item(5, i).ToolTipText <> ("На трассе: " + BLOCK.Layer) Then
                                        DataGridView1.Item(5, i).ToolTipText = "На трассе: " + BLOCK.Layer
                                    End If
                                    ' Column 6 holds the group name found above. A block that
                                    ' belongs to no group matches only an empty cell.
                                    If DataGridView1.Item(6, i).Value <> Actionname Then
                                        x = 1
                                        If DataGridView1.Item(6, i).ToolTipText <> ("На трассе: " & Actionname) Then
                                            DataGridView1.Item(6, i).ToolTipText = "На трассе: " & Actionname
                                        End If

                                    Else
                                        If DataGridView1.Item(6, i).ToolTipText <> ("На трассе: " & Actionname) Then
                                            DataGridView1.Item(6, i).ToolTipText = "На трассе: " & Actionname
                                        End If
                                        ' Column 7 is compared with Attributes(6), column 8 with
                                        ' Attributes(2) and column 9 with Attributes(0). This
                                        ' follows the same match-then-descend pattern.
                                        If DataGridView1.Item(7, i).Value <> Attributes(6).TextString Then
                                            x = 1
                                            If DataGridView1.Item(7, i).ToolTipText <> ("На трассе: " + Attributes(6).TextString) Then
                                                DataGridView1.Item(7, i).ToolTipText = "На трассе: " + Attributes(6).TextString
                                            End If
                                        Else
                                            If DataGridView1.Item(7, i).ToolTipText <> ("На трассе: " + Attributes(6).TextString) Then
                                                DataGridView1.Item(7, i).ToolTipText = "На трассе: " + Attributes(6).TextString
                                            End If
                                            If DataGridView1.Item(8, i).Value <> Attributes(2).TextString Then
                                                x = 1
                                                If DataGridView1.Item(8, i).ToolTipText <> ("На трассе: " + Attributes(2).TextString) Then
                                                    DataGridView1.Item(8, i).ToolTipText = "На трассе: " + Attributes(2).TextString
                                                End If
                                            Else
                                                If DataGridView1.Item(8, i).ToolTipText <> ("На трассе: " + Attributes(2).TextString) Then
                                                    DataGridView1.Item(8, i).ToolTipText = "На трассе: " + Attributes(2).TextString
                                                End If
                                                If DataGridView1.Item(9, i).Value <> Attributes(0).TextString Then
                                                    x = 1
                                                    If DataGridView1.Item(9, i).ToolTipText <> ("На трассе: " + Attributes(0).TextString) Then
                                                        DataGridView1.Item(9, i).ToolTipText = "На трассе: " + Attributes(0).TextString
                                                    End If
                                                Else
                                                    If DataGridView1.Item(9, i).ToolTipText <> ("На трассе: " + Attributes(0).TextString) Then
                                                        DataGridView1.Item(9, i).ToolTipText = "На трассе: " + Attributes(0).TextString
                                                    End If
                                                    ' Column 10 takes the part of Attributes(1) after
                                                    ' "\P". Remove drops everything up to and including
                                                    ' the two-character code, so "{\LA15}\Pxyz" gives
                                                    ' "xyz".
                                                    If DataGridView1.Item(10, i).Value <> Attributes(1).TextString.ToString.Remove(0, Attributes(1).TextString.ToString.IndexOf("\P") + 2) Then
                                                        x = 1
                                                        If DataGridView1.Item(10, i).ToolTipText <> ("На трассе: " & Attributes(1).TextString.ToString.Remove(0, Attributes(1).TextString.ToString.IndexOf("\P") + 2)) Then
                                                            DataGridView1.Item(10, i).ToolTipText = "На трассе: " & Attributes(1).TextString.ToString.Remove(0, Attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                                        End If
                                                    Else
                                                        If DataGridView1.Item(10, i).ToolTipText <> ("На трассе: " & Attributes(1).TextString.ToString.Remove(0, Attributes(1).TextString.ToString.IndexOf("\P") + 2)) Then
                                                            DataGridView1.Item(10, i).ToolTipText = "На трассе: " & Attributes(1).TextString.ToString.Remove(0, Attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                                        End If
                                                        Массив = BLOCK.InsertionPoint
                                                        Массив(2) = 0
                                                        ВтораяТочка(0) = Массив(0) + Проп(0).value * Math.Cos(Проп(1).value)
                                                        ВтораяТочка(1) = Массив(1) + Проп(0).value * Math.Sin(Проп(1).value)
                                                        ВтораяТочка(2) = 0
                                                        ' Column 11 holds the insertion point's X and Y,
                                                        ' each with four decimals and joined by "; ". Format
                                                        ' uses the current culture's decimal separator, so
                                                        ' the cell matches only if it was written with the
                                                        ' same separator.
                                                        If DataGridView1.Item(11, i).Value <> (Format(Массив(0), "0.0000") + "; " + Format(Массив(1), "0.0000")) Then
                                                            x = 1
                                                            If DataGridView1.Item(11, i).ToolTipText <> "На трассе: " & (Format(Массив(0), "0.0000") + "; " + Format(Массив(1), "0.0000")) Then
                                                                DataGridView1.Item(11, i).ToolTipText = "На трассе: " & (Format(Массив(0), "0.0000") + "; " + Format(Массив(1), "0.0000"))
                                                            End If
                                                        Else
                                                            If DataGridView1.Item(11, i).ToolTipText <> "На трассе: " & (Format(Массив(0), "0.0000") + "; " + Format(Массив(1), "0.0000")) Then
                                                                DataGridView1.Item(11, i).ToolTipText = "На трассе: " & (Format(Массив(0), "0.0000") + "; " + Format(Массив(1), "0.0000"))
                                                            End If

                                                            ' Column 12 holds a second point built from the
                                                            ' insertion point, the distance Проп(0) and the
                                                            ' angle Проп(1) taken in radians by Math.Cos and
                                                            ' Math.Sin. Insertion point (10, 20), distance 5 and
                                                            ' angle 0 give (15, 20), printed as 15.0000; 20.0000
                                                            ' with the culture's separator.
                                                            If DataGridView1.Item(12, i).Value <> (Format(ВтораяТочка(0), "0.0000") + "; " + Format(ВтораяТочка(1), "0.0000")) Then
                                                                x = 1
                                                                If DataGridView1.Item(12, i).ToolTipText <> "На трассе: " & (Format(ВтораяТочка(0), "0.0000") + "; " + Format(ВтораяТочка(1), "0.0000")) Then
                                                                    DataGridView1.Item(12, i).ToolTipText = "На трассе: " & (Format(ВтораяТочка(0), "0.0000") + "; " + Format(ВтораяТочка(1), "0.0000"))
                                                                End If
                                                            Else
                                                                If DataGridView1.Item(12, i).ToolTipText <> "На трассе: " & (Format(ВтораяТочка(0), "0.0000") + "; " + Format(ВтораяТочка(1), "0.0000")) Then
                                                                    DataGridView1.Item(12, i).ToolTipText = "На трассе: " & (Format(ВтораяТочка(0), "0.0000") + "; " + Format(ВтораяТочка(1), "0.0000"))
                                                                End If
                                                                ' Column 13 is compared with Attributes(3).
                                                                If DataGridView1.Item(13, i).Value <> Attributes(3).TextString Then
                                                                    x = 1
                                                                    If DataGridView1.Item(13, i).ToolTipText <> ("На трассе: " + Attributes(3).TextString) Then
                                                                        DataGridView1.Item(13, i).ToolTipText = "На трассе: " + Attributes(3).TextString
                                                                    End If
                                                                Else
                                                                    If DataGridView1.Item(13, i).ToolTipText <> ("На трассе: " + Attributes(3).TextString) Then
                                                                        DataGridView1.Item(13, i).ToolTipText = "На трассе: " + Attributes(3).TextString
                                                                    End If
                                                                    ' Columns 14 and 15 are checked inside their own
                                                                    ' Try. If Проп has no entry 13 or 15, or a value
                                                                    ' cannot be multiplied or converted, the error is
                                                                    ' swallowed. Checking then continues at column 16
                                                                    ' with x unchanged.
                                                                    Try


                                                                        ' Column 14 is compared with Проп(15) times 1000,
                                                                        ' converted to text by CStr. A cell holding "0"
                                                                        ' matches only when that text is "0,1", which is
                                                                        ' what a property value of 0.0001 produces under a
                                                                        ' culture with a comma decimal separator. Any other
                                                                        ' value, including exactly 0, is treated as a
                                                                        ' mismatch.
                                                                        If DataGridView1.Item(14, i).Value = "0" Then
                                                                            If CStr(Проп(15).value * 1000) = "0,1" Then
                                                                                If DataGridView1.Item(14, i).ToolTipText <> ("На трассе: 0") Then
                                                                                    DataGridView1.Item(14, i).ToolTipText = "На трассе: 0"
                                                                                End If

                                                                            Else
                                                                                x = 1
                                                                                If DataGridView1.Item(14, i).ToolTipText <> "На трассе: " & CStr(Проп(15).value * 1000) Then
                                                                                    DataGridView1.Item(14, i).ToolTipText = "На трассе: " & CStr(Проп(15).value * 1000)
                                                                                End If
                                                                                ' As with columns 2 and 3, a GoTo is needed here
                                                                                ' because columns 14 and 15 are checked one after
                                                                                ' the other rather than nested.
                                                                                GoTo Окраска
                                                                            End If
                                                                        Else
                                                                            ' For any other cell text, the scaled value's text
                                                                            ' must be equal exactly. A property value of 0.25
                                                                            ' scales to 250 and matches a cell holding "250".
                                                                            If DataGridView1.Item(14, i).Value <> CStr(Проп(15).value * 1000) Then
                                                                                x = 1
                                                                                If DataGridView1.Item(14, i).ToolTipText <> ("На трассе: " & CStr(Проп(15).value * 1000)) Then
                                                                                    DataGridView1.Item(14, i).ToolTipText = "На трассе: " & CStr(Проп(15).value * 1000)
                                                                                End If
                                                                                GoTo Окраска
                                                                            Else
                                                                                If DataGridView1.Item(14, i).ToolTipText <> ("На трассе: " & CStr(Проп(15).value * 1000)) Then
                                                                                    DataGridView1.Item(14, i).ToolTipText = "На трассе: " & CStr(Проп(15).value * 1000)
                                                                                End If
                                                                            End If
                                                                        End If
                                                                        ' Column 15 follows the same rule as column 14,
                                                                        ' using Проп(13).
                                                                        If DataGridView1.Item(15, i).Value = "0" Then
                                                                            If CStr(Проп(13).value * 1000) = "0,1" Then
                                                                                If DataGridView1.Item(15, i).ToolTipText <> ("На трассе: 0") Then
                                                                                    DataGridView1.Item(15, i).ToolTipText = "На трассе: 0"
                                                                                End If

                                                                            Else
                                                                                x = 1
                                                                                If DataGridView1.Item(15, i).ToolTipText <> "На трассе: " & CStr(Проп(13).value * 1000) Then
                                                                                    DataGridView1.Item(15, i).ToolTipText = "На трассе: " & CStr(Проп(13).value * 1000)
                                                                                End If
                                                                                GoTo Окраска
                                                                            End If
                                                                        Else
                                                                            If DataGridView1.Item(15, i).Value <> CStr(Проп(13).value * 1000) Then
                                                                                x = 1
                                                                                If DataGridView1.Item(15, i).ToolTipText <> ("На трассе: " & CStr(Проп(13).value * 1000)) Then
                                                                                    DataGridView1.Item(15, i).ToolTipText = "На трассе: " & CStr(Проп(13).value * 1000)
                                                                                End If
                                                                                GoTo Окраска
                                                                            Else
                                                                                If DataGridView1.Item(15, i).ToolTipText <> ("На трассе: " & CStr(Проп(13).value * 1000)) Then
                                                                                    DataGridView1.Item(15, i).ToolTipText = "На трассе: " & CStr(Проп(13).value * 1000)
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    Catch ex As Exception

                                                                    End Try
                                                                    ' Column 16 is Проп(0) formatted with one decimal. A
                                                                    ' value of 5.04 prints as 5.0, with the culture's
                                                                    ' separator, and matches a cell holding that text.
                                                                    If DataGridView1.Item(16, i).Value <> Format(Проп(0).value, "0.0") Then
                                                                        x = 1
                                                                        If DataGridView1.Item(16, i).ToolTipText <> ("На трассе: " & Format(Проп(0).value, "0.0")) Then
                                                                            DataGridView1.Item(16, i).ToolTipText = "На трассе: " & Format(Проп(0).value, "0.0")
                                                                        End If

                                                                    Else
                                                                        If DataGridView1.Item(16, i).ToolTipText <> ("На трассе: " & Format(Проп(0).value, "0.0")) Then
                                                                            DataGridView1.Item(16, i).ToolTipText = "На трассе: " & Format(Проп(0).value, "0.0")
                                                                        End If
                                                                        ' Columns 18 and 19 are compared with Attributes(7)
                                                                        ' and Attributes(8), but only column 17's tooltip
                                                                        ' reports the result. A mismatch in either one
                                                                        ' writes the mismatch text there, and matches write
                                                                        ' "Открыть".
                                                                        If DataGridView1.Item(18, i).Value <> Attributes(7).TextString Then
                                                                            x = 1
                                                                            If DataGridView1.Item(17, i).ToolTipText <> ("Не соответствуют!!!") Then
                                                                                DataGridView1.Item(17, i).ToolTipText = "Не соответствуют!!!"
                                                                            End If
                                                                        Else
                                                                            ' This tooltip is set after column 18 matches and
                                                                            ' before column 19 is checked. A column 19 mismatch
                                                                            ' then overwrites it, so it ends as "Открыть" only
                                                                            ' when both columns match.
                                                                            DataGridView1.Item(17, i).ToolTipText = "Открыть"
                                                                            If DataGridView1.Item(19, i).Value <> Attributes(8).TextString Then
                                                                                x = 1
                                                                                If DataGridView1.Item(17, i).ToolTipText <> ("Не соответствуют!!!") Then
                                                                                    DataGridView1.Item(17, i).ToolTipText = "Не соответствуют!!!"
                                                                                End If
                                                                            Else
                                                                                DataGridView1.Item(17, i).ToolTipText = "Открыть"
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
Окраска:
                            ' Column 3 is the only cell whose color is changed. Yellow marks a
                            ' mismatch or a missing block, and white marks a row where every
                            ' checked column matched. A green cell is left alone in both branches,
                            ' and a cell already in the target color is not reassigned.
                            If x = 1 Then
                                If DataGridView1.Item(3, i).Style.BackColor <> Color.Yellow And DataGridView1.Item(3, i).Style.BackColor <> Color.Green Then
                                    DataGridView1.Item(3, i).Style.BackColor = Color.Yellow
                                End If
                            Else
                                ' With x = 0, a previously yellow cell returns to white once the
                                ' row matches the drawing again.
                                If DataGridView1.Item(3, i).Style.BackColor <> Color.White And DataGridView1.Item(3, i).Style.BackColor <> Color.Green Then
                                    DataGridView1.Item(3, i).Style.BackColor = Color.White
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class

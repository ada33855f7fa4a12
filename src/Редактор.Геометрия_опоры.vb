' Fills the editor's geometry controls from the matching row of the Опора table, then writes
' scaled lengths and an angle into a late-bound property collection. IZMGEO works in a fixed
' order. It decodes the armature field (column 19) into ComboBox12, TextBox15, ComboBox15 and
' TextBox17, and decodes the fastening field (column 18, with column 8 split on "^") into
' TextBox4, TextBox5, TextBox13 and a fastening code. Only after that does it read those controls
' back to compute property values. Each stage sits in its own Try with an empty Catch, so a stage
' that fails leaves its controls unchanged and later stages work from those earlier values.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Math

Partial Public Class Редактор
    Inherits Form


    ''' <summary>
    ''' i is the DataGridView1 row whose column 8 and column 10 cells select the Опора row.
    ''' vardynamicblockpropertiesBl is indexed by number, and each item's value is read and written
    ''' late-bound. Only the first matching row is used, because the loop ends with Exit For; when
    ''' no row matches, nothing is changed.
    ''' </summary>
    Sub IZMGEO(ByRef i As Integer, ByRef vardynamicblockpropertiesBl As Object)
        ' Only this outer handler reports errors, by showing the exception message; the three
        ' inner Try blocks swallow theirs silently.
        Try

            ' Rows are scanned in table order; for an empty table the upper bound is -1 and the
            ' body never runs.
            For ii As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1


                ' Column 11 is compared as a string with grid column 8, and column 1 with grid
                ' column 10; And does not short-circuit, so both comparisons run on every row.
                If Form1.Database1DataSet1.Опора.Rows(ii)(11).ToString = DataGridView1.Item(8, i).Value And Form1.Database1DataSet1.Опора.Rows(ii)(1) = DataGridView1.Item(10, i).Value Then


                    'АРМАТУРА

                    Try
                        ' Column 19 holds the armature spec. An empty value or "0" puts length "1"
                        ' in both text boxes and index 0 in both combo boxes; any other value
                        ' without "*" gives length "1" with index 1 on both.
                        If Form1.Database1DataSet1.Опора.Rows(ii)(19) = "" Then
                            TextBox15.Text = "1"
                            ComboBox12.SelectedIndex = 0
                            TextBox17.Text = "1"
                            ComboBox15.SelectedIndex = 0
                        Else
                            If Not Form1.Database1DataSet1.Опора.Rows(ii)(19).ToString.Contains("*") Then
                                If Form1.Database1DataSet1.Опора.Rows(ii)(19) = "0" Then
                                    TextBox15.Text = "1"
                                    ComboBox12.SelectedIndex = 0
                                    TextBox17.Text = "1"
                                    ComboBox15.SelectedIndex = 0
                                Else
                                    TextBox15.Text = "1"
                                    ComboBox12.SelectedIndex = 1
                                    TextBox17.Text = "1"
                                    ComboBox15.SelectedIndex = 1
                                End If
                            Else
                                ' With "*", the value splits into code/length pairs, and each
                                ' length is divided by 1000 before display. Two parts apply one
                                ' pair to both sides. Four parts give the first pair to
                                ' ComboBox12/TextBox15 (codes 0 to 2) and the second to
                                ' ComboBox15/TextBox17 (codes 0 and 1). For example "2*1500*1*800"
                                ' gives index 2 with 1.5 and index 1 with 0.8. Other part counts
                                ' change nothing.
                                Dim arm() As String = Form1.Database1DataSet1.Опора.Rows(ii)(19).ToString.Split("*")
                                If arm.Length = 2 Then
                                    ' In the two-part form any code other than "0" selects index
                                    ' 1, so "2*1500" gives index 1 on both combo boxes and 1.5 in
                                    ' both text boxes.
                                    If arm(0) = "0" Then
                                        ComboBox12.SelectedIndex = 0
                                        ' The string part is divided as a number, so "1500"
                                        ' becomes 1.5 before being turned back into text for the
                                        ' box.
                                        TextBox15.Text = arm(1) / 1000
                                        ComboBox15.SelectedIndex = 0
                                        TextBox17.Text = arm(1) / 1000
                                    Else
                                        ComboBox12.SelectedIndex = 1
                                        TextBox15.Text = arm(1) / 1000
                                        ComboBox15.SelectedIndex = 1
                                        TextBox17.Text = arm(1) / 1000
                                    End If
                                End If
                                If arm.Length = 4 Then
                                    ' A first code outside 0 to 2 leaves ComboBox12 and TextBox15
                                    ' as they were, since TextBox15 is written only when the code
                                    ' matches.
                                    If arm(0) = "0" Then
                                        ComboBox12.SelectedIndex = 0
                                        TextBox15.Text = arm(1) / 1000
                                    End If
                                    If arm(0) = "1" Then
                                        ComboBox12.SelectedIndex = 1
                                        TextBox15.Text = arm(1) / 1000
                                    End If
                                    If arm(0) = "2" Then
                                        ComboBox12.SelectedIndex = 2
                                        TextBox15.Text = arm(1) / 1000
                                    End If

                                    ' The second pair handles only codes 0 and 1; a "2" here
                                    ' leaves ComboBox15 and TextBox17 unchanged.
                                    If arm(2) = "0" Then
                                        ComboBox15.SelectedIndex = 0
                                        TextBox17.Text = arm(3) / 1000
                                    End If
                                    If arm(2) = "1" Then
                                        ComboBox15.SelectedIndex = 1
                                        TextBox17.Text = arm(3) / 1000
                                    End If
                                End If
                            End If


                        End If
                    Catch ex As Exception
                    End Try

                    ' Krep carries the fastening code from column 18 to the property stage. It
                    ' stays empty when column 18 is empty, when the code is not recognised for the
                    ' support type, or when this stage throws first; an empty Krep is then sized
                    ' like codes 6 and 7.
                    Dim Krep As String = ""
                    ' RasstKrep is set only by code 9 and only feeds the angle written to property
                    ' 56.
                    Dim RasstKrep As Double = 0

                    ' The column-18 codes recognised depend on the support type in column 5, so a
                    ' code handled for one type is ignored for another; for example code 8 under
                    ' type "1" leaves Krep empty.
                    Try


                        ' Column 8 is split on "^" and only its first part, zap(0), is used below;
                        ' a value without "^" gives a one-element array holding the whole string.
                        Dim zap() As String = Form1.Database1DataSet1.Опора.Rows(ii)(8).ToString.Split("^")

                        ' Column 5 selects the support type. Or evaluates both sides, so CDbl runs
                        ' even when the value is "1", and a non-numeric type throws into the Catch
                        ' below, skipping the type 2 and 3 branches as well. Type "1" and types
                        ' above 3 take lengths from column 18 itself, except codes 3, 4 and 5,
                        ' which use zap(0).
                        If Form1.Database1DataSet1.Опора.Rows(ii)(5) = "1" Or CDbl(Form1.Database1DataSet1.Опора.Rows(ii)(5)) > 3 Then
                            ' With no fastening, all three lengths are "0"; with the default
                            ' armature lengths of 1, the property stage compares "0" against a
                            ' limit of 1000 and writes 0.0001.
                            If Form1.Database1DataSet1.Опора.Rows(ii)(18) = "" Then
                                TextBox4.Text = "0"
                                TextBox5.Text = "0"
                                TextBox13.Text = "0"
                            Else
                                ' Column 18 is "code*length" for most codes. For example "2*350"
                                ' sets Krep to "2" and TextBox13 to 350, leaving the other two
                                ' boxes at "0".
                                Dim kor() As String = Form1.Database1DataSet1.Опора.Rows(ii)(18).Split("*")
                                If kor.Length = 2 Then
                                    If kor(0) = "0" Then
                                        Krep = "0"
                                        TextBox4.Text = kor(1)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = "0"
                                    End If
                                    If kor(0) = "1" Then
                                        Krep = "1"
                                        TextBox4.Text = kor(1)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = "0"
                                    End If
                                    If kor(0) = "2" Then
                                        Krep = "2"
                                        TextBox4.Text = "0"
                                        TextBox5.Text = "0"
                                        TextBox13.Text = kor(1)
                                    End If
                                    If kor(0) = "4" Then
                                        Krep = "4"
                                        TextBox4.Text = zap(0)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = kor(1)
                                    End If
                                    If kor(0) = "5" Then
                                        Krep = "5"
                                        TextBox4.Text = zap(0)
                                        TextBox5.Text = zap(0)
                                        TextBox13.Text = kor(1)
                                    End If
                                Else
                                    ' A value without "*" is accepted here only as code "3". Any
                                    ' other single-part value, or a two-part value with an
                                    ' unlisted code, leaves Krep empty and the three text boxes
                                    ' holding what they held before this call.
                                    If kor(0) = "3" Then
                                        Krep = "3"
                                        TextBox4.Text = zap(0)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = "0"
                                    End If
                                End If
                            End If
                        End If


                        ' Type "2" always takes TextBox4 from zap(0); when column 18 is empty the
                        ' other two boxes are "0".
                        If Form1.Database1DataSet1.Опора.Rows(ii)(5) = "2" Then
                            If Form1.Database1DataSet1.Опора.Rows(ii)(18) = "" Then
                                TextBox4.Text = zap(0)
                                TextBox5.Text = "0"
                                TextBox13.Text = "0"
                            Else
                                ' Here code 4 puts kor(1) in TextBox13 and code 8 puts it in
                                ' TextBox5. Code 9 keeps it in RasstKrep, while both TextBox4 and
                                ' TextBox5 get zap(0). Single-part codes 3 and 10 fill TextBox4
                                ' only.
                                Dim kor() As String = Form1.Database1DataSet1.Опора.Rows(ii)(18).Split("*")
                                If kor.Length = 2 Then
                                    If kor(0) = "4" Then
                                        Krep = "4"
                                        TextBox4.Text = zap(0)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = kor(1)
                                    End If
                                    If kor(0) = "8" Then
                                        Krep = "8"
                                        Dim I1 As Integer = 0
                                        TextBox4.Text = zap(I1)
                                        TextBox5.Text = kor(1)
                                        TextBox13.Text = "0"
                                    End If
                                    If kor(0) = "9" Then
                                        Krep = "9"
                                        ' Assigning the string to a Double converts it, so a
                                        ' non-numeric length throws here. Krep is already "9" at
                                        ' that point, so the property stage still runs the code-9
                                        ' branch, using the text box values from before.
                                        RasstKrep = kor(1)
                                        Dim I1 As Integer = 0
                                        TextBox4.Text = zap(I1)
                                        TextBox5.Text = zap(I1)
                                        TextBox13.Text = "0"
                                    End If
                                Else
                                    If kor(0) = "3" Then
                                        Krep = "3"
                                        TextBox4.Text = zap(0)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = "0"
                                    End If
                                    If kor(0) = "10" Then
                                        Krep = "10"
                                        TextBox4.Text = zap(0)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = "0"
                                    End If
                                End If
                            End If
                        End If

                        ' Type "3" can store two lengths in zap(0) as "a*b": the second part goes
                        ' to TextBox4 and the first to TextBox5, so "600*400" gives TextBox4 400
                        ' and TextBox5 600. Without "*", both boxes get the same value.
                        If Form1.Database1DataSet1.Опора.Rows(ii)(5) = "3" Then
                            If Form1.Database1DataSet1.Опора.Rows(ii)(18) = "" Then
                                Dim I1 As Integer = 0
                                If Not zap(I1).Contains("*") Then
                                    TextBox4.Text = zap(I1)
                                    TextBox5.Text = zap(I1)
                                    TextBox13.Text = "0"
                                Else
                                    Dim vremkrep() As String = zap(I1).Split("*")
                                    TextBox4.Text = vremkrep(1)
                                    TextBox5.Text = vremkrep(0)
                                    TextBox13.Text = "0"
                                End If

                            Else
                                ' Codes 6 and 7 reuse that same zap(0) decoding, and codes 8 and 9
                                ' behave as under type "2". Code 5 here fills TextBox4 and
                                ' TextBox13 but sets TextBox5 to "0", unlike type "1", where
                                ' TextBox5 also gets zap(0).
                                Dim kor() As String = Form1.Database1DataSet1.Опора.Rows(ii)(18).Split("*")
                                If kor.Length = 2 Then
                                    If kor(0) = "5" Then
                                        Krep = "5"
                                        Dim i1 As Integer = 0
                                        TextBox4.Text = zap(i1)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = kor(1)
                                    End If
                                    If kor(0) = "8" Then
                                        Krep = "8"
                                        Dim I1 As Integer = 0
                                        TextBox4.Text = zap(I1)
                                        TextBox5.Text = kor(1)
                                        TextBox13.Text = "0"
                                    End If
                                    If kor(0) = "9" Then
                                        Krep = "9"
                                        RasstKrep = kor(1)
                                        Dim I1 As Integer = 0
                                        TextBox4.Text = zap(I1)
                                        TextBox5.Text = zap(I1)
                                        TextBox13.Text = "0"
                                    End If

                                    If kor(0) = "7" Then
                                        Dim I1 As Integer = 0
                                        Krep = "7"
                                        If Not zap(I1).Contains("*") Then
                                            TextBox4.Text = zap(i1)
                                            TextBox5.Text = zap(i1)
                                            TextBox13.Text = "0"
                                        Else
                                            Dim vremkrep() As String = zap(i1).Split("*")
                                            TextBox4.Text = vremkrep(1)
                                            TextBox5.Text = vremkrep(0)
                                            TextBox13.Text = "0"
                                        End If
                                    End If
                                Else
                                    If kor(0) = "6" Then
                                        Dim i1 As Integer = 0
                                        Krep = "6"
                                        If Not zap(I1).Contains("*") Then
                                            TextBox4.Text = zap(i1)
                                            TextBox5.Text = zap(i1)
                                            TextBox13.Text = "0"
                                        Else
                                            Dim vremkrep() As String = zap(i1).Split("*")
                                            TextBox4.Text = vremkrep(1)
                                            TextBox5.Text = vremkrep(0)
                                            TextBox13.Text = "0"
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    Catch ex As Exception

                    End Try

                    'МАСШТАБ

                    Dim Mashtab As Double = Form1.MASHTAB

                    '-----------------------------------

                    Try


                        '-----------------------------------
                        'КРЕПЛЕНИЕ


                        vardynamicblockpropertiesBl(52).value = vardynamicblockpropertiesBl(15).value
                        ' Like 52 on the line above, property 54 first takes the value property 15
                        ' held on entry, and 56 is reset to PI/2, all before property 15 is
                        ' recomputed. Codes that do not overwrite them keep these values, which
                        ' the second-reserve checks compare later.
                        vardynamicblockpropertiesBl(54).value = vardynamicblockpropertiesBl(15).value
                        vardynamicblockpropertiesBl(56).value = PI / 2
                        ' Each text-box length is scaled by Mashtab/1000, but only once it reaches
                        ' TextBox15*500 + TextBox17*500. That limit is half the sum of the two
                        ' armature lengths in column 19's own units, since those boxes hold the
                        ' values divided by 1000. With TextBox15 1.5 and TextBox17 0.8 the limit
                        ' is 1150, so TextBox4 1000 gives 0.0001 and 2000 with Mashtab 1 gives 2.
                        If Krep = "" Then

                            ' The comparison converts the text to Double, so non-numeric text
                            ' throws, and the Catch leaves every later property in this block
                            ' unwritten, property 50 included.
                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 1000
                            End If

                            If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(13).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(13).value = TextBox5.Text * Mashtab / 1000
                            End If

                        End If
                        ' Codes 0, 1 and 3 size only property 15 against the limit and flatten
                        ' property 13 to 0.0001.
                        If Krep = "0" Then

                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 1000
                            End If

                            vardynamicblockpropertiesBl(13).value = 0.0001

                        End If
                        If Krep = "1" Then

                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 1000
                            End If

                            vardynamicblockpropertiesBl(13).value = 0.0001

                        End If
                        ' Code 2 flattens both, so its only length is the overhead-line value in
                        ' TextBox13, written to property 50 below.
                        If Krep = "2" Then

                            vardynamicblockpropertiesBl(15).value = 0.0001
                            vardynamicblockpropertiesBl(13).value = 0.0001
                        End If
                        If Krep = "3" Then

                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 1000
                            End If

                            vardynamicblockpropertiesBl(13).value = 0.0001

                        End If
                        ' Codes 4, 5, 8, 9 and 10 act only when NOVIYBlock is 1; otherwise 13 and
                        ' 15 keep their values from before this call, and 52, 54 and 56 keep what
                        ' was set above. Codes 4 and 10 use half of TextBox4 for 15 and the full
                        ' value for 52 and 54, so TextBox4 2000 with Mashtab 1 gives 1, 2 and 2.
                        If Krep = "4" And NOVIYBlock = 1 Then

                            vardynamicblockpropertiesBl(13).value = 0.0001
                            vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 2000
                            vardynamicblockpropertiesBl(52).value = TextBox4.Text * Mashtab / 1000
                            vardynamicblockpropertiesBl(54).value = TextBox4.Text * Mashtab / 1000

                        End If
                        ' Code 5 uses the full TextBox4 for 15 and twice that for 52, leaving 54
                        ' at the entry value of 15; TextBox4 1000 with Mashtab 1 gives 15 = 1 and
                        ' 52 = 2.
                        If Krep = "5" And NOVIYBlock = 1 Then

                            vardynamicblockpropertiesBl(13).value = 0.0001
                            vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 1000
                            vardynamicblockpropertiesBl(52).value = 2 * TextBox4.Text * Mashtab / 1000

                        End If
                        ' Codes 6 and 7 size both 15 and 13 against the same limit as an empty
                        ' code.
                        If Krep = "6" Then

                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 1000
                            End If

                            If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(13).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(13).value = TextBox5.Text * Mashtab / 1000
                            End If

                        End If
                        If Krep = "7" Then

                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 1000
                            End If

                            If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(13).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(13).value = TextBox5.Text * Mashtab / 1000
                            End If

                        End If
                        ' Code 8 writes TextBox5 into 13 without the limit check, halves TextBox4
                        ' for 15, and gives 52 the full value, leaving 54 at the entry value of
                        ' 15.
                        If Krep = "8" And NOVIYBlock = 1 Then

                            vardynamicblockpropertiesBl(13).value = TextBox5.Text * Mashtab / 1000
                            vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 2000
                            vardynamicblockpropertiesBl(52).value = TextBox4.Text * Mashtab / 1000

                        End If
                        ' Code 9 writes 13 and 15 without the limit check and replaces the PI/2
                        ' set above with an angle derived from RasstKrep.
                        If Krep = "9" And NOVIYBlock = 1 Then

                            vardynamicblockpropertiesBl(13).value = TextBox5.Text * Mashtab / 1000
                            vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 1000
                            Dim L1 As Double = RasstKrep * Mashtab / 2000
                            Dim A1 As Double = 0
                            ' Half of RasstKrep, scaled by Mashtab, is divided by the scaled
                            ' property 15. For example, RasstKrep = 1000, TextBox4 = 2000 and
                            ' Mashtab = 1 give asin(0.5 / 2) ≈ 0.2527, so property 56 ≈ 0.505 rad.
                            ' Math.Asin returns NaN when the ratio exceeds 1.
                            A1 = Math.Asin(L1 / CDbl(vardynamicblockpropertiesBl(15).value))
                            vardynamicblockpropertiesBl(56).value = A1 * 2

                        End If
                        If Krep = "10" And NOVIYBlock = 1 Then

                            vardynamicblockpropertiesBl(13).value = 0.0001
                            vardynamicblockpropertiesBl(15).value = TextBox4.Text * Mashtab / 2000
                            vardynamicblockpropertiesBl(52).value = TextBox4.Text * Mashtab / 1000
                            vardynamicblockpropertiesBl(54).value = TextBox4.Text * Mashtab / 1000

                        End If


                        ' ВОЗДУШНАЯ ЛИНИЯ

                        If TextBox13.Text < 200 Then
                            ' The overhead-line length in TextBox13 reaches property 50 only from
                            ' 200 upward, with the same Mashtab/1000 scaling; below that,
                            ' including the "0" most codes leave, property 50 becomes 0.0001.
                            vardynamicblockpropertiesBl(50).value = 0.0001
                        Else
                            vardynamicblockpropertiesBl(50).value = TextBox13.Text * Mashtab / 1000
                        End If
                    Catch ex As Exception
                    End Try


                    'АРМУРА
                    Try


                        'Сторона 1
                        If ComboBox12.SelectedIndex = 0 Then


                            ' ComboBox12 picks which of 33, 48 and 58 carries the armature, at
                            ' TextBox15 × Mashtab / 2. With TextBox15 1.5 and Mashtab 1 that is
                            ' 0.75, the same as the column-19 length 1500 × Mashtab / 2000. An
                            ' index outside 0 to 2 writes none of these properties.
                            vardynamicblockpropertiesBl(33).value = TextBox15.Text * Mashtab / 2

                            vardynamicblockpropertiesBl(48).value = 0.0001
                            ' Property 58 is flattened here only when NOVIYBlock is 1, so other
                            ' blocks keep its earlier value.
                            If NOVIYBlock = 1 Then
                                vardynamicblockpropertiesBl(58).value = 0.0001
                            End If

                            '1 ЗАПАС
                            If vardynamicblockpropertiesBl(15).value > 0.1 Then
                                ' The first reserve appears only when property 15 is above 0.1, so
                                ' the 0.0001 written for short lengths hides it. ComboBox15 index
                                ' 0 uses 35 and index 1 uses 46; any other index writes neither.
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(35).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(46).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(46).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(35).value = 0.0001
                                End If
                            Else

                                vardynamicblockpropertiesBl(35).value = 0.0001
                                vardynamicblockpropertiesBl(46).value = 0.0001

                            End If

                            '2 ЗАПАС
                            If vardynamicblockpropertiesBl(13).value > 0.1 Then
                                ' The second reserve follows property 13 the same way, through 31
                                ' for index 0 and 44 for index 1.
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(31).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(44).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                End If
                            Else


                                ' With 13 flattened, a NOVIYBlock 1 block can still show the
                                ' second reserve if three things hold: TextBox4 is not "0",
                                ' property 52 plus 0.1 reaches twice 15, and 54 plus 0.1 falls
                                ' short of it. Codes 4 and 10 set 52 and 54 both to twice 15, so
                                ' they show none. Code 5 with 15 = 1 and an entry value of 1 in 54
                                ' gives 1.1 < 2 and shows it.
                                If NOVIYBlock = 1 Then
                                    If TextBox4.Text <> "0" Then
                                        If vardynamicblockpropertiesBl(52).value + 0.1 >= 2 * vardynamicblockpropertiesBl(15).value Then
                                            If vardynamicblockpropertiesBl(54).value + 0.1 >= 2 * vardynamicblockpropertiesBl(15).value Then
                                                vardynamicblockpropertiesBl(31).value = 0.0001
                                                vardynamicblockpropertiesBl(44).value = 0.0001
                                            Else
                                                If ComboBox15.SelectedIndex = 0 Then
                                                    vardynamicblockpropertiesBl(31).value = TextBox17.Text * Mashtab / 2
                                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                                End If
                                                If ComboBox15.SelectedIndex = 1 Then
                                                    vardynamicblockpropertiesBl(44).value = TextBox17.Text * Mashtab / 2
                                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                                End If
                                            End If
                                        Else


                                            vardynamicblockpropertiesBl(31).value = 0.0001
                                            vardynamicblockpropertiesBl(44).value = 0.0001
                                        End If
                                    Else


                                        vardynamicblockpropertiesBl(31).value = 0.0001
                                        vardynamicblockpropertiesBl(44).value = 0.0001
                                    End If
                                Else



                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                End If


                            End If
                        End If

                        'Сторона 2
                        If ComboBox12.SelectedIndex = 1 Then


                            ' Side 2 mirrors side 1, with 48 carrying the armature and 33
                            ' flattened; the reserve logic that follows is the same.
                            vardynamicblockpropertiesBl(48).value = TextBox15.Text * Mashtab / 2
                            vardynamicblockpropertiesBl(33).value = 0.0001

                            If NOVIYBlock = 1 Then
                                vardynamicblockpropertiesBl(58).value = 0.0001
                            End If

                            '1 ЗАПАС
                            If vardynamicblockpropertiesBl(15).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(35).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(46).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(46).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(35).value = 0.0001
                                End If
                            Else


                                vardynamicblockpropertiesBl(35).value = 0.0001
                                vardynamicblockpropertiesBl(46).value = 0.0001

                            End If

                            '2 ЗАПАС
                            If vardynamicblockpropertiesBl(13).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(31).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(44).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                End If
                            Else


                                If NOVIYBlock = 1 Then
                                    If TextBox4.Text <> "0" Then
                                        If vardynamicblockpropertiesBl(52).value + 0.1 >= 2 * vardynamicblockpropertiesBl(15).value Then
                                            If vardynamicblockpropertiesBl(54).value + 0.1 >= 2 * vardynamicblockpropertiesBl(15).value Then
                                                vardynamicblockpropertiesBl(31).value = 0.0001
                                                vardynamicblockpropertiesBl(44).value = 0.0001
                                            Else
                                                If ComboBox15.SelectedIndex = 0 Then
                                                    vardynamicblockpropertiesBl(31).value = TextBox17.Text * Mashtab / 2
                                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                                End If
                                                If ComboBox15.SelectedIndex = 1 Then
                                                    vardynamicblockpropertiesBl(44).value = TextBox17.Text * Mashtab / 2
                                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                                End If
                                            End If
                                        Else


                                            vardynamicblockpropertiesBl(31).value = 0.0001
                                            vardynamicblockpropertiesBl(44).value = 0.0001
                                        End If
                                    Else


                                        vardynamicblockpropertiesBl(31).value = 0.0001
                                        vardynamicblockpropertiesBl(44).value = 0.0001
                                    End If
                                Else



                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                End If


                            End If
                        End If

                        'Сторона 1 и 2
                        If ComboBox12.SelectedIndex = 2 Then


                            ' For both sides the armature goes to 58 whatever NOVIYBlock is, and
                            ' unlike sides 1 and 2, a flattened 13 always hides the second reserve
                            ' here.
                            vardynamicblockpropertiesBl(48).value = 0.0001
                            vardynamicblockpropertiesBl(33).value = 0.0001

                            vardynamicblockpropertiesBl(58).value = TextBox15.Text * Mashtab / 2
                            If vardynamicblockpropertiesBl(15).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(35).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(46).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(46).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(35).value = 0.0001
                                End If
                            Else


                                vardynamicblockpropertiesBl(35).value = 0.0001
                                vardynamicblockpropertiesBl(46).value = 0.0001

                            End If

                            '2 ЗАПАС
                            If vardynamicblockpropertiesBl(13).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(31).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(44).value = TextBox17.Text * Mashtab / 2
                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                End If
                            Else

                                vardynamicblockpropertiesBl(31).value = 0.0001
                                vardynamicblockpropertiesBl(44).value = 0.0001

                            End If
                        End If

                    Catch ex As Exception

                    End Try


                    'КОНЕЦ АРМАТУРЫ


                    Exit For

                End If
            Next
        Catch ex As Exception
            ' Errors the inner blocks do not catch, such as those in the row match, end the loop
            ' and are shown as a message; properties already written keep their new values.
            MessageBox.Show(ex.Message)
        End Try


    End Sub


End Class

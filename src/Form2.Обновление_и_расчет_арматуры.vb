' Resets and recomputes the results of a calculation form: one routine clears two parallel result
' groups, another turns MASREZ entries and text box values into loads, and a third picks catalog
' entries for two ComboBoxes. Computed values are written into labels as formatted text, and later
' checks read them back by stripping the " = " and " Н" wrappers, so the label format is part of
' the calculation. Handlers for ComboBox14/ComboBox20 keep the two selectors in step and clear
' stale results through Obnovlenie. The TextBox37–TextBox40 handlers recompute k and n whenever
' any input changes. Almost every step swallows exceptions, so bad input leaves labels stale or
' reset rather than raising errors.
Imports System.Data.SqlServerCe
Imports System.IO.Compression
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears MASREZ and both result groups so nothing left over from an earlier choice stays on
    ''' screen; ARMATURA then does nothing until MASREZ(0) is filled again.
    ''' </summary>
    Private Sub Obnovlenie()
        ' Each block has its own Try, so a failure in one still lets the next block run.
        Try
            For y = 0 To 100
                MASREZ(y) = ""

            Next
        Catch ex As Exception

        End Try

        ' First result group: labels, check icons, masf/masgor/masver and the ComboBoxes that list
        ' masgor and masver rows.
        Try
            'поперечниик 1
            Label92.Text = "="
            'поперечниик 2
            Label97.Text = "="
            'поперечниик 3
            Label98.Text = "="
            'поперечниик 4
            Label109.Text = "="
            'поперечниик 5
            Label112.Text = "="
            'поперечниик 6
            Label114.Text = "="
            'поперечниик 7
            Label116.Text = "="
            'поперечниик 8
            Label118.Text = "="
            'поперечниик 9
            Label130.Text = "="
            'поперечниик 10
            Label134.Text = "="
            'поперечниик 11
            Label135.Text = "="
            PictureBox39.Visible = False
            PictureBox38.Visible = False

            Label137.Text = ""
            Label137.ForeColor = Color.Black
            Label102.Text = ""
            Label105.Text = ""
            Label127.Text = ""
            ' The bounds 0..100 and columns 0..1 must fit the arrays' sizes; an out-of-range index
            ' would end this block before the ComboBox clears run.
            For i = 0 To 100
                masf(i) = 0
                For y = 0 To 1
                    masgor(i, y) = ""
                    masver(i, y) = ""
                Next
            Next
            ComboBox15.Items.Clear()
            ComboBox16.Items.Clear()
            ComboBox17.Items.Clear()
        Catch ex As Exception

        End Try

        ' Second result group, the same as the first but for masf1, masgor1, masver1 and
        ' ComboBox18, ComboBox19 and ComboBox23.
        Try
            Label153.Text = "="
            Label148.Text = "="
            Label146.Text = "="
            Label168.Text = "="
            Label165.Text = "="
            Label163.Text = "="
            Label161.Text = "="
            Label159.Text = "="
            Label178.Text = "="
            Label174.Text = "="
            Label173.Text = "="
            PictureBox51.Visible = False
            PictureBox50.Visible = False

            Label171.Text = ""
            Label171.ForeColor = Color.Black
            Label143.Text = ""
            Label141.Text = ""
            Label181.Text = ""
            For i = 0 To 100
                masf1(i) = 0
                For y = 0 To 1
                    masgor1(i, y) = ""
                    masver1(i, y) = ""
                Next
            Next
            ComboBox18.Items.Clear()
            ComboBox19.Items.Clear()
            ComboBox23.Items.Clear()
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Fills the eight load labels from MASREZ values and text boxes, then checks them against the
    ''' limits in TextBox24 and TextBox33. MASREZ strings and text box text are turned into numbers
    ''' by implicit conversion.
    ''' </summary>
    Private Sub ARMATURA()
        Try
            If MASREZ(0) <> "" Then
                ' A length in TextBox58 other than blank or "0" is used as given; otherwise
                ' TextBox32 multiplied by 1.25 is used.
                If TextBox58.Text <> "" And TextBox58.Text <> "0" Then
                    ' Example: MASREZ(47)=10, MASREZ(16)=2, TextBox58=50 gives 10*2*50 = 1000.00
                    ' Н.
                    Label52.Text = " = " & MASREZ(47) & " x " & MASREZ(16) & " x " & TextBox58.Text & " = " & Format(MASREZ(47) * CDbl(TextBox58.Text) * MASREZ(16), "0.00") & " Н"

                    ' MASREZ(33) is rounded to two decimals before it is multiplied, so the
                    ' printed factor and the product agree.
                    Label54.Text = " = " & Format(CDbl(MASREZ(33)), "0.00") & " x " & MASREZ(16) & " x " & TextBox58.Text & " = " & Format(Format(CDbl(MASREZ(33)), "0.00") * CDbl(TextBox58.Text) * MASREZ(16), "0.00") & " Н"

                    ' Example: a load of 1000 with TextBox18=200 gives 2.5*(1000+200) = 3000.00 Н;
                    ' Label65 uses the factor 5 and the rounded MASREZ(33) product.
                    Label64.Text = " = " & Format(2.5 * (MASREZ(47) * CDbl(TextBox58.Text) * MASREZ(16) + TextBox18.Text), "0.00") & " Н"
                    Label65.Text = " = " & Format(5 * (Format(CDbl(MASREZ(33)), "0.00") * CDbl(TextBox58.Text) * MASREZ(16) + TextBox18.Text), "0.00") & " Н"

                    Label61.Text = " = " & MASREZ(100) & " Н/мм2"
                    Label62.Text = " = " + DataGridView12.Item(2, 3).Value + " Н/мм2"

                    ' Combines MASREZ(100)*MASREZ(16) with half the load plus TextBox59 as the
                    ' root of a sum of squares, multiplied by 2.5. Label66 does the same with grid
                    ' cell (2,3) and the factor 5.
                    Label67.Text = " = " & Format(2.5 * Math.Sqrt((MASREZ(100) * MASREZ(16)) ^ 2 + (MASREZ(47) * CDbl(TextBox58.Text) * MASREZ(16) / 2 + TextBox59.Text) ^ 2), "0.00") & " Н"
                    Label66.Text = " = " & Format(5 * Math.Sqrt((CDbl(DataGridView12.Item(2, 3).Value) * MASREZ(16)) ^ 2 + (Format(CDbl(MASREZ(33)), "0.00") * CDbl(TextBox58.Text) * MASREZ(16) / 2 + TextBox59.Text) ^ 2), "0.00") & " Н"
                Else
                    ' Example: TextBox32=40 gives an effective length of 40*1.25 = 50, so the
                    ' results match a TextBox58 of 50.
                    Label52.Text = " = " & MASREZ(47) & " x " & MASREZ(16) & " x " & TextBox32.Text & " x 1,25 = " & Format(MASREZ(47) * CDbl(TextBox32.Text) * 1.25 * MASREZ(16), "0.00") & " Н"

                    Label54.Text = " = " & Format(CDbl(MASREZ(33)), "0.00") & " x " & MASREZ(16) & " x " & TextBox32.Text & " x 1,25 = " & Format(Format(CDbl(MASREZ(33)), "0.00") * CDbl(TextBox32.Text) * 1.25 * MASREZ(16), "0.00") & " Н"

                    Label64.Text = " = " & Format(2.5 * (MASREZ(47) * CDbl(TextBox32.Text) * 1.25 * MASREZ(16) + TextBox18.Text), "0.00") & " Н"
                    Label65.Text = " = " & Format(5 * (Format(CDbl(MASREZ(33)), "0.00") * CDbl(TextBox32.Text) * 1.25 * MASREZ(16) + TextBox18.Text), "0.00") & " Н"

                    Label61.Text = " = " & MASREZ(100) & " Н/мм2"
                    Label62.Text = " = " + DataGridView12.Item(2, 3).Value + " Н/мм2"

                    Label67.Text = " = " & Format(2.5 * Math.Sqrt((MASREZ(100) * MASREZ(16)) ^ 2 + (MASREZ(47) * CDbl(TextBox32.Text) * 1.25 * MASREZ(16) / 2 + TextBox59.Text) ^ 2), "0.00") & " Н"
                    Label66.Text = " = " & Format(5 * Math.Sqrt((CDbl(DataGridView12.Item(2, 3).Value) * MASREZ(16)) ^ 2 + (Format(CDbl(MASREZ(33)), "0.00") * CDbl(TextBox32.Text) * 1.25 * MASREZ(16) / 2 + TextBox59.Text) ^ 2), "0.00") & " Н"
                End If
                Try
                    ' Without both limits the check stops here, and the icons and Label63 keep
                    ' their earlier state.
                    If TextBox24.Text = "" Then
                        Exit Sub
                    End If
                    If TextBox33.Text = "" Then
                        Exit Sub
                    End If

                    ' Reads the number back from the label text; Format and CDbl both use the
                    ' current culture, so the round trip matches. Each check shows one icon of its
                    ' pair for pass and the other for fail.
                    If CDbl(Label64.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) Then
                        PictureBox8.Visible = True
                        PictureBox10.Visible = False
                    Else
                        PictureBox8.Visible = False
                        PictureBox10.Visible = True
                    End If


                    If CDbl(Label65.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) Then
                        PictureBox13.Visible = True
                        PictureBox12.Visible = False
                    Else
                        PictureBox13.Visible = False
                        PictureBox12.Visible = True
                    End If



                    If CDbl(Label67.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) Then
                        PictureBox15.Visible = True
                        PictureBox14.Visible = False
                    Else
                        PictureBox15.Visible = False
                        PictureBox14.Visible = True
                    End If

                    If CDbl(Label66.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) Then
                        PictureBox11.Visible = True
                        PictureBox9.Visible = False
                    Else
                        PictureBox11.Visible = False
                        PictureBox9.Visible = True
                    End If

                    ' All four must hold for the green message; one failure makes it red.
                    If CDbl(Label64.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) And CDbl(Label65.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) And CDbl(Label67.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) And CDbl(Label66.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) Then
                        Label63.Text = "УСЛОВИЯ ВЫПОЛНЯЮТСЯ!!!"
                        Label63.ForeColor = Color.Green
                    Else
                        Label63.Text = "УСЛОВИЯ НЕ ВЫПОЛНЯЮТСЯ!!!"
                        Label63.ForeColor = Color.Red
                    End If
                Catch ex As Exception
                    ' A non-numeric limit lands here and hides every check icon.
                    SbrosProverki()
                End Try
            End If
        Catch ex As Exception
            ' A calculation error blanks all result labels as well as the checks.
            Label52.Text = " = "
            Label54.Text = " = "
            Label64.Text = " = "
            Label65.Text = " = "
            Label61.Text = " = "
            Label62.Text = " = "
            Label67.Text = " = "
            Label66.Text = " = "
            SbrosProverki()
        End Try

    End Sub
    ''' <summary>
    ''' Hides all eight pass/fail icons and puts back the prompt, so no verdict is shown until a new
    ''' check runs.
    ''' </summary>
    Private Sub SbrosProverki()
        PictureBox8.Visible = False
        PictureBox10.Visible = False
        PictureBox13.Visible = False
        PictureBox12.Visible = False
        PictureBox15.Visible = False
        PictureBox14.Visible = False
        PictureBox11.Visible = False
        PictureBox9.Visible = False
        Label63.Text = "Выполни проверку!"
        Label63.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Selects the first ComboBox24 item, then the first ComboBox25 item, whose catalog row lists
    ''' the value in DataGridView8 column 0, row rr, among its "^"-separated entries in column 16. A
    ''' row is matched when column 1, a space and column 10 together equal the item text.
    ''' </summary>
    Private Sub PODBOR()
        Try
            For i = 0 To ComboBox24.Items.Count - 1
                For ii = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                    If Form1.Database1DataSet1.Каталог.Rows(ii).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(ii).Item(10) = ComboBox24.Items(i) Then
                        Dim spisokProvodov As String()
                        spisokProvodov = Form1.Database1DataSet1.Каталог.Rows(ii).Item(16).ToString.Split("^")
                        For iii = 0 To spisokProvodov.Length - 1
                            If spisokProvodov(iii) = DataGridView8.Item(0, rr).Value Then
                                ComboBox24.SelectedIndex = i

                                ' Exit For leaves only the iii loop; setting i to its last value
                                ' makes the outer For end after the catalog loop exits too.
                                i = ComboBox24.Items.Count - 1
                                Exit For
                            End If
                        Next
                        ' Only the first catalog row with a matching name is checked, whether or
                        ' not its list contains the value.
                        Exit For
                    End If
                Next
            Next
            ' Shares the outer Try, so an error in the ComboBox24 search also skips this one.
            For i = 0 To ComboBox25.Items.Count - 1
                For ii = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                    If Form1.Database1DataSet1.Каталог.Rows(ii).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(ii).Item(10) = ComboBox25.Items(i) Then
                        Dim spisokProvodov As String()
                        spisokProvodov = Form1.Database1DataSet1.Каталог.Rows(ii).Item(16).ToString.Split("^")
                        For iii = 0 To spisokProvodov.Length - 1
                            If spisokProvodov(iii) = DataGridView8.Item(0, rr).Value Then
                                ComboBox25.SelectedIndex = i

                                i = ComboBox25.Items.Count - 1
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Indexes 0–3 put a fixed value into TextBox38, which triggers the k and n recalculation.
    ''' "23,5" converts to a number only under a culture with a comma decimal separator; otherwise
    ''' the handler's exception is swallowed.
    ''' </summary>
    Private Sub ComboBox13_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox13.SelectedIndexChanged
        Try
            If ComboBox13.SelectedIndex = 0 Then
                TextBox38.Text = "19"
            End If
            If ComboBox13.SelectedIndex = 1 Then
                TextBox38.Text = "23,5"
            End If
            If ComboBox13.SelectedIndex = 2 Then
                TextBox38.Text = "30"
            End If
            If ComboBox13.SelectedIndex = 3 Then
                TextBox38.Text = "35"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Label73 shows TextBox37*1.15. k = 1 + 0.5*(TextBox39/TextBox40 − 1), and n =
    ''' TextBox38*1.15*TextBox37/(TextBox39/k).
    ''' </summary>
    Private Sub TextBox38_TextChanged(sender As Object, e As EventArgs) Handles TextBox38.TextChanged
        Try
            Label73.Text = "= " & TextBox37.Text * 1.15 & " кВ"

            ' Example: TextBox39=2, TextBox40=1 gives k = 1.50; with TextBox38=19 and
            ' TextBox37=10, n = 218.5/1.333 = 163.875.
            Label85.Text = "k = " & Format(1 + 0.5 * (TextBox39.Text / TextBox40.Text - 1), "0.00")
            ' k is read back from the label after rounding to two decimals, so n uses the rounded
            ' k.
            Label88.Text = "n = " & Format(TextBox38.Text * 1.15 * TextBox37.Text / (TextBox39.Text / Label85.Text.Replace("k = ", "")), "0.000")
            ' The integer part plus one, so 163.875 gives 164 and an exact 4.000 gives 5.
            TextBox41.Text = Fix(CDbl(Label88.Text.Replace("n = ", ""))) + 1

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same formulas as TextBox38_TextChanged, but a blank TextBox39 clears n and its count.
    ''' TextBox40 and TextBox37 below work the same way for their own box.
    ''' </summary>
    Private Sub TextBox39_TextChanged(sender As Object, e As EventArgs) Handles TextBox39.TextChanged
        Try
            If TextBox39.Text = "" Then
                Label88.Text = ""
                TextBox41.Text = ""
            Else
                Label73.Text = "= " & TextBox37.Text * 1.15 & " кВ"

                Label85.Text = "k = " & Format(1 + 0.5 * (TextBox39.Text / TextBox40.Text - 1), "0.00")
                Label88.Text = "n = " & Format(TextBox38.Text * 1.15 * TextBox37.Text / (TextBox39.Text / Label85.Text.Replace("k = ", "")), "0.000")
                TextBox41.Text = Fix(CDbl(Label88.Text.Replace("n = ", ""))) + 1
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox40_TextChanged(sender As Object, e As EventArgs) Handles TextBox40.TextChanged
        Try
            If TextBox40.Text = "" Then
                Label88.Text = ""
                TextBox41.Text = ""
            Else
                Label73.Text = "= " & TextBox37.Text * 1.15 & " кВ"

                Label85.Text = "k = " & Format(1 + 0.5 * (TextBox39.Text / TextBox40.Text - 1), "0.00")
                Label88.Text = "n = " & Format(TextBox38.Text * 1.15 * TextBox37.Text / (TextBox39.Text / Label85.Text.Replace("k = ", "")), "0.000")
                TextBox41.Text = Fix(CDbl(Label88.Text.Replace("n = ", ""))) + 1
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox37_TextChanged(sender As Object, e As EventArgs) Handles TextBox37.TextChanged
        Try
            If TextBox37.Text = "" Then
                Label88.Text = ""
                TextBox41.Text = ""
            Else
                Label73.Text = "= " & TextBox37.Text * 1.15 & " кВ"

                Label85.Text = "k = " & Format(1 + 0.5 * (TextBox39.Text / TextBox40.Text - 1), "0.00")
                Label88.Text = "n = " & Format(TextBox38.Text * 1.15 * TextBox37.Text / (TextBox39.Text / Label85.Text.Replace("k = ", "")), "0.000")
                TextBox41.Text = Fix(CDbl(Label88.Text.Replace("n = ", ""))) + 1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the Кп text on both groups' labels from the index (0.8, 0.5, 0.6, 0.5, 0.6, 0), mirrors
    ''' the choice into ComboBox20, then clears all results.
    ''' </summary>
    Private Sub ComboBox14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox14.SelectedIndexChanged
        Try

            If ComboBox14.SelectedIndex = 0 Then
                Label94.Text = "где: Кп - коэффициент, равный 0,8"
                Label152.Text = "где: Кп - коэффициент, равный 0,8"
            End If
            If ComboBox14.SelectedIndex = 1 Then
                Label94.Text = "где: Кп - коэффициент, равный 0,5"
                Label152.Text = "где: Кп - коэффициент, равный 0,5"
            End If
            If ComboBox14.SelectedIndex = 2 Then
                Label94.Text = "где: Кп - коэффициент, равный 0,6"
                Label152.Text = "где: Кп - коэффициент, равный 0,6"
            End If

            If ComboBox14.SelectedIndex = 3 Then
                Label94.Text = "где: Кп - коэффициент, равный 0,5"
                Label152.Text = "где: Кп - коэффициент, равный 0,5"
            End If
            If ComboBox14.SelectedIndex = 4 Then
                Label94.Text = "где: Кп - коэффициент, равный 0,6"
                Label152.Text = "где: Кп - коэффициент, равный 0,6"
            End If
            If ComboBox14.SelectedIndex = 5 Then
                Label94.Text = "где: Кп - коэффициент, равный 0"
                Label152.Text = "где: Кп - коэффициент, равный 0"
            End If


            ' A separate Try, so a ComboBox20 without that index still lets Obnovlenie run.
            Try
                ComboBox20.SelectedIndex = ComboBox14.SelectedIndex
            Catch ex As Exception

            End Try

            ' Runs after a change of either selector, because ComboBox20 sets ComboBox14 and so
            ' comes back through this handler.
            Call Obnovlenie()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to its current value raises no further event, so the two handlers stop
    ''' after one round trip.
    ''' </summary>
    Private Sub ComboBox20_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox20.SelectedIndexChanged
        Try
            ComboBox14.SelectedIndex = ComboBox20.SelectedIndex
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows column 0 of the masgor row for the chosen item; with no selection the index −1 throws,
    ''' and the label keeps its text.
    ''' </summary>
    Private Sub ComboBox15_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox15.SelectedIndexChanged
        Try
            Label102.Text = masgor(ComboBox15.SelectedIndex, 0)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Second-group version of the masgor lookup, writing to Label143.
    ''' </summary>
    Private Sub ComboBox19_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox19.SelectedIndexChanged
        Try
            Label143.Text = masgor1(ComboBox19.SelectedIndex, 0)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows column 0 of the masver row for the chosen item, in the first group.
    ''' </summary>
    Private Sub ComboBox16_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox16.SelectedIndexChanged
        Try
            Label105.Text = masver(ComboBox16.SelectedIndex, 0)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Second-group version of the masver lookup, writing to Label141.
    ''' </summary>
    Private Sub ComboBox18_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox18.SelectedIndexChanged
        Try
            Label141.Text = masver1(ComboBox18.SelectedIndex, 0)
        Catch ex As Exception

        End Try

    End Sub
End Class

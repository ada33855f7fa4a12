' Lets the user pick an entry and one of its variants from the Опора table in
' Form1.Database1DataSet1, and puts that variant's stored value divided by 1000 into TextBox28.
' Choosing in ComboBox31 refills ComboBox22 and selects its first item, which raises ComboBox22's
' handler. Each write to TextBox28 raises TextBox28_TextChanged, which, while PODVEC is 0, colours
' hand-edited values red, clears old output and recomputes through OPRGabar and Obnovlenie. Every
' change resets REZKOF and the check indicators. A mouse-down in DataGridView8 sets rr, the
' DataGridView17 row that is blanked on each value change.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index of the last mouse-down in DataGridView8, used as the DataGridView17 row whose
    ''' columns 1 to 9 are blanked when TextBox28 changes.
    ''' </summary>
    Public rr As Integer
    Public colum As Integer

    Private Sub ComboBox31_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox31.SelectedIndexChanged
        Try
            ' Emptying TextBox28 here raises TextBox28_TextChanged before the list is rebuilt.
            ComboBox22.Items.Clear()
            ComboBox22.Text = ""
            TextBox28.Text = ""
        Catch ex As Exception
        End Try
        Try
            Dim i As Integer = 0
            ' Exit For means only the first row whose column 1 equals the chosen name is used.
            For i = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1 Step +1
                If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = ComboBox31.Text Then
                    ' Column 4 holds variant names and column 6 their values, both joined with "^"
                    ' and paired by position. For example, "A*1^B*2" with "1500^2500" gives items
                    ' "A 1" and "B 2", and TextBox28 gets 1500 / 1000 = 1.5.
                    Dim masiv() = Form1.Database1DataSet1.Опора.Rows(i).Item(4).ToString.Split("^")
                    Dim sechenie() = Form1.Database1DataSet1.Опора.Rows(i).Item(6).ToString.Split("^")
                    Dim j As Integer = 0
                    For j = 0 To masiv.Length - 1 Step +1
                        ComboBox22.Items.Add(masiv(j).Replace("*", " "))
                        If j = 0 Then
                            ' Dividing converts the string to a number, so a non-numeric part
                            ' throws. The outer Catch then leaves the list partly filled and
                            ' nothing selected.
                            TextBox28.Text = (sechenie(j) / 1000)
                        End If
                    Next
                    ' Split always returns at least one element, so index 0 exists. Selecting it
                    ' raises ComboBox22_SelectedIndexChanged, which looks the value up again.
                    ComboBox22.SelectedIndex = 0
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            ' Zeroing REZKOF and hiding the result controls marks the earlier check as outdated
            ' once the choice changes.
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception
            End Try
            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ComboBox22_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox22.SelectedIndexChanged
        ' With the marker text in ComboBox11, the lookup is skipped and TextBox28 keeps its
        ' current value.
        If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
        Else
            Try
                TextBox28.Text = ""
            Catch ex As Exception
            End Try
            Try
                Dim i As Integer = 0
                For i = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1 Step +1
                    If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = ComboBox31.Text Then
                        Dim masiv() = Form1.Database1DataSet1.Опора.Rows(i).Item(4).ToString.Split("^")
                        Dim sechenie() = Form1.Database1DataSet1.Опора.Rows(i).Item(6).ToString.Split("^")
                        Dim j As Integer = 0
                        For j = 0 To masiv.Length - 1 Step +1
                            ' Applies the same "*"-to-space replacement used when the list was
                            ' built, so j picks the value paired with the chosen variant.
                            If masiv(j).Replace("*", " ") = ComboBox22.Text Then
                                TextBox28.Text = (sechenie(j) / 1000)
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
        ' Runs in both branches, so earlier results are reset even when the lookup was skipped.
        Try
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception
            End Try
            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBox28_TextChanged(sender As Object, e As EventArgs) Handles TextBox28.TextChanged
        Try
            Dim pos As Integer
            ' Saved so the caret can be put back after the replacement rewrites Text.
            pos = TextBox28.SelectionStart
            If TextBox28.Text.Contains(".") Then
                ' Assigning Text raises this handler again, which runs the rest with the comma
                ' text. The outer call then continues and runs it a second time.
                TextBox28.Text = TextBox28.Text.Replace(".", ",")
                TextBox28.SelectionStart = pos
            End If
        Catch ex As Exception
        End Try
        ' When PODVEC is nonzero, only the decimal replacement above takes effect.
        If PODVEC = 0 Then

            If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
            Else
                Try
                    Dim i As Integer = 0
                    For i = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1 Step +1
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = ComboBox31.Text Then
                            Dim masiv() = Form1.Database1DataSet1.Опора.Rows(i).Item(4).ToString.Split("^")
                            Dim sechenie() = Form1.Database1DataSet1.Опора.Rows(i).Item(6).ToString.Split("^")
                            Dim j As Integer = 0
                            For j = 0 To masiv.Length - 1 Step +1
                                If masiv(j).Replace("*", " ") = ComboBox22.Text Then
                                    ' The text turns black when it equals the stored value as CStr
                                    ' formats it in the current culture, and red otherwise. For
                                    ' example, 1500 gives "1,5" where the separator is a comma, so
                                    ' a typed "1.5" becomes "1,5" and stays black.
                                    If TextBox28.Text = CStr(sechenie(j) / 1000) Then
                                        TextBox28.ForeColor = Color.Black
                                    Else
                                        TextBox28.ForeColor = Color.Red
                                    End If
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If

            Try
                Try
                    ' Removes output computed from the previous value.
                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()
                    DataGridView15.Rows.Clear()
                    PictureBox1.Image = Nothing
                    TrackBar1.Visible = False
                    TextBox35.Visible = False
                    TextBox36.Visible = False
                    Button7.Visible = False
                    DataGridView16.Visible = False
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            Try

                ' If rr is -1 or beyond DataGridView17's rows, this throws. The catch then skips
                ' only the remaining clears in this block.
                DataGridView17.Item(1, rr).Value = ""
                DataGridView17.Item(2, rr).Value = ""
                DataGridView17.Item(3, rr).Value = ""
                DataGridView17.Item(4, rr).Value = ""
                DataGridView17.Item(5, rr).Value = ""
                DataGridView17.Item(6, rr).Value = ""
                DataGridView17.Item(7, rr).Value = ""
                DataGridView17.Item(8, rr).Value = ""
                DataGridView17.Item(9, rr).Value = ""
            Catch ex As Exception
            End Try
            Try

                Try
                    ' VB And evaluates all four tests. OPRGabar runs only when neither TextBox48
                    ' nor TextBox52 is empty or "0"; otherwise TextBox54 is set to "0".
                    If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                        OPRGabar()
                    Else
                        TextBox54.Text = "0"
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            Try
                REZKOF = 0
                ToolStripButton29.Visible = False
                ToolStripSeparator18.Visible = False
                ToolStripButton8.Visible = False
                Try
                    Label52.Text = " = "
                    Label54.Text = " = "
                    Label64.Text = " = "
                    Label65.Text = " = "
                    Label61.Text = " = "
                    Label62.Text = " = "
                    Label67.Text = " = "
                    Label66.Text = " = "
                    Label63.Text = "Выполни проверку!"
                    Label63.ForeColor = Color.Black
                Catch ex As Exception
                End Try
                Try
                    PictureBox8.Visible = False
                    PictureBox10.Visible = False
                    PictureBox13.Visible = False
                    PictureBox12.Visible = False
                    PictureBox15.Visible = False
                    PictureBox14.Visible = False
                    PictureBox11.Visible = False
                    PictureBox9.Visible = False
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            Try
                ' Obnovlenie runs last, after the old output is cleared and OPRGabar has run.
                Obnovlenie()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub DataGridView8_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView8.CellMouseDown
        Try
            ' rr and colum are stored before CurrentCell is set, so a header click still leaves rr
            ' at -1 even though the next line throws.
            rr = e.RowIndex
            colum = e.ColumnIndex
            ' Always moves the current cell to column 0 of the clicked row.
            DataGridView8.CurrentCell = DataGridView8.Item(0, e.RowIndex)
        Catch ex As Exception
        End Try
    End Sub

End Class

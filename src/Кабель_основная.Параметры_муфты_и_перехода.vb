' Fills the open-trench (M-suffixed) and closed-crossing (G-suffixed) parameter controls from the
' packed string MASSIVPAM and from DataGridView8 on Первоначальная_База, and limits what can be
' typed into the numeric boxes. MASSIVPAM holds records separated by "#". Each record splits on
' "^" into a key, a "*"-list of six-item groups and a "*"-list of per-group flags. A group's name
' is picked in ComboBox8 or ComboBox11, and one of its slots is a cell number looked up in
' DataGridView8, whose column 5 holds the "^"-joined control values. Typing into TextBox1G
' rebuilds ComboBox11 and selects its first entry, which raises ComboBox11_SelectedIndexChanged;
' both selection handlers then copy the chosen group name into ComboBox4.
Imports System.Data.SqlServerCe
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form


#Region "Резерв по меди"
    ''' <summary>
    ''' Shows the open-trench values for the group picked in ComboBox8, taken from the MASSIVPAM
    ''' record whose key equals TextBox1M.Text. Nothing happens when MASSIVPAM is empty. Otherwise
    ''' DataGridView3 is emptied first and then refilled from the record's flag list. Any exception
    ''' is swallowed by the outer Catch, leaving whichever controls were already set.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        Try
            If MASSIVPAM <> "" Then

                DataGridView3.RowCount = 0
                Dim Massivstr As String() = MASSIVPAM.Split("#")

                For i As Integer = 0 To Massivstr.Length - 1

                    Dim Massivstr2 As String() = Massivstr(i).ToString.Split("^")
                    If Massivstr2(0) = TextBox1M.Text Then
                        ' A record whose key matches but which has no field 1 throws here, and the
                        ' outer Catch ends the handler with DataGridView3 already empty.
                        Dim Massivstr3 As String() = Massivstr2(1).ToString.Split("*")

                        ' Length / 6 is floating division, so only complete six-item groups are
                        ' visited. With 14 items the bound is 14/6 - 1 ≈ 1.33, so k takes 0 and 1
                        ' and the two trailing items are skipped. With fewer than six items the
                        ' bound is negative and the loop does not run. The whole-number Double k
                        ' is converted to an index in k * 6.
                        For k As Double = 0 To Massivstr3.Length / 6 - 1

                            '0,A,B,C,D,E 
                            If Massivstr3(k * 6) = ComboBox8.Text Then

                                ' Offset 1 of the group holds the open-trench cell number. An
                                ' empty slot skips the lookup and leaves the controls as they
                                ' were.
                                Dim num As String = Massivstr3(k * 6 + 1) 'Номер ячеейки

                                If num <> "" Then
                                    ' Only the first DataGridView8 row whose column 1 equals the
                                    ' cell number and whose column 2 is "Открытая траншея" is
                                    ' used; rows of other types with the same number are passed
                                    ' over.
                                    For m As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1

                                        If Первоначальная_База.DataGridView8.Item(1, m).Value = num And Первоначальная_База.DataGridView8.Item(2, m).Value = "Открытая траншея" Then

                                            ' Column 5 is a "^"-joined list. Fields 0–5 are the
                                            ' six checkbox states ("1" means checked, any other
                                            ' value unchecked), fields 6–9 and the DISTANCE field
                                            ' go to TextBox4M–TextBox8M, and fields 11–13 set the
                                            ' three direction buttons. A value with too few fields
                                            ' throws, and the outer Catch keeps the fields already
                                            ' applied.
                                            Dim Massivstr4 As String() = Первоначальная_База.DataGridView8.Item(5, m).Value.ToString.Split("^")

                                            If Massivstr4(0) = "1" Then
                                                CheckBox1M.Checked = True
                                            Else
                                                CheckBox1M.Checked = False
                                            End If

                                            If Massivstr4(1) = "1" Then
                                                CheckBox2M.Checked = True
                                            Else
                                                CheckBox2M.Checked = False
                                            End If

                                            If Massivstr4(2) = "1" Then
                                                CheckBox3M.Checked = True
                                            Else
                                                CheckBox3M.Checked = False
                                            End If

                                            If Massivstr4(3) = "1" Then
                                                CheckBox4M.Checked = True
                                            Else
                                                CheckBox4M.Checked = False
                                            End If

                                            If Massivstr4(4) = "1" Then
                                                CheckBox5M.Checked = True
                                            Else
                                                CheckBox5M.Checked = False
                                            End If

                                            If Massivstr4(5) = "1" Then
                                                CheckBox6M.Checked = True
                                            Else
                                                CheckBox6M.Checked = False
                                            End If

                                            TextBox4M.Text = Massivstr4(6)
                                            TextBox5M.Text = Massivstr4(7)
                                            TextBox6M.Text = Massivstr4(8)
                                            TextBox7M.Text = Massivstr4(9)
                                            TextBox8M.Text = Massivstr4(DISTANCE)

                                            ' A button shows the Forward image with Tag "0" when
                                            ' its field is "0", and the Back image with Tag "1"
                                            ' for any other value, so the Tag holds the stored
                                            ' state alongside the image.
                                            If Massivstr4(11) = "0" Then
                                                Button1M.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Button1M.Tag = "0"
                                            Else
                                                Button1M.BackgroundImage = My.Resources.Back.ToBitmap
                                                Button1M.Tag = "1"
                                            End If

                                            If Massivstr4(12) = "0" Then
                                                Button2M.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Button2M.Tag = "0"
                                            Else
                                                Button2M.BackgroundImage = My.Resources.Back.ToBitmap
                                                Button2M.Tag = "1"
                                            End If

                                            If Massivstr4(13) = "0" Then
                                                Button3M.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Button3M.Tag = "0"
                                            Else
                                                Button3M.BackgroundImage = My.Resources.Back.ToBitmap
                                                Button3M.Tag = "1"
                                            End If
                                            Exit For

                                        End If

                                    Next
                                End If
                                ' The group search stops at the first group whose name matches,
                                ' whether or not a cell number was found for it.
                                Exit For
                            End If

                        Next

                        ' Field 2 is laid out in blocks of ComboBox8.Items.Count + 1 entries: a
                        ' name followed by one "0"/"1" flag per combo entry, in list order. Each
                        ' block whose flag for the selected index is "1" adds a row with that name
                        ' in column 1. Example with two entries: "A*1*0*B*0*1" gives j21 = 3 and
                        ' k21 = Round(6 / 3) = 2. With index 1 selected, the flags at positions 2
                        ' and 5 are "0" and "1", so only B is listed.
                        Try
                            If Massivstr2(2) <> "" Then
                                Dim Massivstr_B As String() = Massivstr2(2).ToString.Split("*")
                                ' Rounding can count a partial trailing block as a block. For
                                ' example, 8 entries with j21 = 3 give k21 = 3, and a flag index
                                ' past the end throws. The inner Catch then keeps the rows already
                                ' added, and the rest of the handler continues.
                                Dim k21 As Integer = Math.Round(Massivstr_B.Length / (ComboBox8.Items.Count + 1))
                                Dim j21 As Integer = ComboBox8.Items.Count + 1


                                For ix As Integer = 0 To k21 - 1
                                    ' Only the pass where l equals SelectedIndex reads a flag, so
                                    ' each block adds at most one row.
                                    For l As Integer = 0 To ComboBox8.Items.Count - 1
                                        If ComboBox8.SelectedIndex = l Then
                                            If Massivstr_B(ix * j21 + 1 + l) = "1" Then
                                                DataGridView3.Rows.Add()
                                                DataGridView3.Item(1, DataGridView3.RowCount - 1).Value = Massivstr_B(ix * j21)
                                            End If
                                        End If

                                    Next
                                Next

                            End If

                        Catch ex As Exception

                        End Try

                    End If

                Next

                ' Clearing the current cell and selection leaves the refilled grid with no
                ' highlighted row.
                DataGridView3.CurrentCell = Nothing
                DataGridView3.ClearSelection()

                Try
                    ' Copies the group name into ComboBox4 so that it shows the same group; the
                    ' comparison skips the assignment when the two already agree.
                    If ComboBox4.Text <> ComboBox8.Text Then
                        ComboBox4.Text = ComboBox8.Text
                    End If
                Catch ex As Exception

                End Try
            End If


        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' TextBox3M takes digits and Backspace only; setting Handled drops any other key before it
    ''' reaches the box.
    ''' </summary>
    Private Sub TextBox3M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Because KeyPress already blocks ".", this replacement acts only on text that arrives another
    ''' way. Assigning Text re-raises TextChanged, which finds no dot and stops. The assignment also
    ''' moves the caret, so the saved SelectionStart is put back; the swap is one character for one,
    ''' so the position still points to the same place.
    ''' </summary>
    Private Sub TextBox3M_TextChanged(sender As Object, e As EventArgs) Handles TextBox3M.TextChanged
        Try
            Dim start1 As Integer = TextBox3M.SelectionStart

            If TextBox3M.Text.Contains(".") Then
                TextBox3M.Text = TextBox3M.Text.Replace(".", ",")
                TextBox3M.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Accepts digits, "/", ".", "-" and Backspace; every other key is suppressed.
    ''' </summary>
    Private Sub TextBox2M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "/" Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        If e.KeyChar <> ChrW(Keys.Back) Then
                            e.Handled = True
                        End If
                    End If

                End If
            End If


        End If
    End Sub

    ''' <summary>
    ''' The decimal boxes accept both separators from the keyboard, and the paired TextChanged
    ''' handler turns every dot into a comma, so the text ends up with a comma separator.
    ''' </summary>
    Private Sub TextBox4M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Typing "1" and then "." gives "1." with the caret at 2. This turns it into "1," with the
    ''' caret back at 2, so the next digit lands after the comma and gives "1,5".
    ''' </summary>
    Private Sub TextBox4M_TextChanged(sender As Object, e As EventArgs) Handles TextBox4M.TextChanged
        Try
            Dim start1 As Integer = TextBox4M.SelectionStart

            If TextBox4M.Text.Contains(".") Then
                TextBox4M.Text = TextBox4M.Text.Replace(".", ",")
                TextBox4M.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox5M uses the same decimal filter as TextBox4M.
    ''' </summary>
    Private Sub TextBox5M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Dot-to-comma conversion for TextBox5M, with the caret kept in place.
    ''' </summary>
    Private Sub TextBox5M_TextChanged(sender As Object, e As EventArgs) Handles TextBox5M.TextChanged
        Try
            Dim start1 As Integer = TextBox5M.SelectionStart

            If TextBox5M.Text.Contains(".") Then
                TextBox5M.Text = TextBox5M.Text.Replace(".", ",")
                TextBox5M.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox6M uses the same decimal filter.
    ''' </summary>
    Private Sub TextBox6M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub TextBox6M_TextChanged(sender As Object, e As EventArgs) Handles TextBox6M.TextChanged
        Try
            Dim start1 As Integer = TextBox6M.SelectionStart

            If TextBox6M.Text.Contains(".") Then
                TextBox6M.Text = TextBox6M.Text.Replace(".", ",")
                TextBox6M.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox7M uses the same decimal filter.
    ''' </summary>
    Private Sub TextBox7M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub TextBox7M_TextChanged(sender As Object, e As EventArgs) Handles TextBox7M.TextChanged
        Try
            Dim start1 As Integer = TextBox7M.SelectionStart

            If TextBox7M.Text.Contains(".") Then
                TextBox7M.Text = TextBox7M.Text.Replace(".", ",")
                TextBox7M.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox8M, which receives the DISTANCE field, uses the same decimal filter.
    ''' </summary>
    Private Sub TextBox8M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub TextBox8m_TextChanged(sender As Object, e As EventArgs) Handles TextBox8M.TextChanged
        Try
            Dim start1 As Integer = TextBox8M.SelectionStart

            If TextBox8M.Text.Contains(".") Then
                TextBox8M.Text = TextBox8M.Text.Replace(".", ",")
                TextBox8M.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Распределительный коллектор"
    ''' <summary>
    ''' TextBox23 takes whole numbers only: digits and Backspace.
    ''' </summary>
    Private Sub TextBox23_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox23.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' With dots already blocked on the keyboard, this conversion only affects text that is
    ''' assigned or pasted.
    ''' </summary>
    Private Sub TextBox23_TextChanged(sender As Object, e As EventArgs) Handles TextBox23.TextChanged
        Try
            Dim start1 As Integer = TextBox23.SelectionStart

            If TextBox23.Text.Contains(".") Then
                TextBox23.Text = TextBox23.Text.Replace(".", ",")
                TextBox23.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox24 and TextBox25 accept decimal input with either separator.
    ''' </summary>
    Private Sub TextBox24_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox24.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub TextBox24_TextChanged(sender As Object, e As EventArgs) Handles TextBox24.TextChanged
        Try
            Dim start1 As Integer = TextBox24.SelectionStart

            If TextBox24.Text.Contains(".") Then
                TextBox24.Text = TextBox24.Text.Replace(".", ",")
                TextBox24.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox25_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox25.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Dot-to-comma conversion for TextBox25, with the caret position restored.
    ''' </summary>
    Private Sub TextBox25_TextChanged(sender As Object, e As EventArgs) Handles TextBox25.TextChanged
        Try
            Dim start1 As Integer = TextBox25.SelectionStart

            If TextBox25.Text.Contains(".") Then
                TextBox25.Text = TextBox25.Text.Replace(".", ",")
                TextBox25.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Реверс обших емкостей"

    ''' <summary>
    ''' TextBox36 and TextBox37 follow the decimal-input pattern: digits, comma, dot and Backspace
    ''' pass, and TextChanged turns dots into commas.
    ''' </summary>
    Private Sub TextBox36_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox36.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If

            End If
        End If


    End Sub

    Private Sub TextBox36_TextChanged(sender As Object, e As EventArgs) Handles TextBox36.TextChanged
        Try
            Dim start1 As Integer = TextBox36.SelectionStart

            If TextBox36.Text.Contains(".") Then
                TextBox36.Text = TextBox36.Text.Replace(".", ",")
                TextBox36.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox37_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox37.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub TextBox37_TextChanged(sender As Object, e As EventArgs) Handles TextBox37.TextChanged
        Try
            Dim start1 As Integer = TextBox37.SelectionStart

            If TextBox37.Text.Contains(".") Then
                TextBox37.Text = TextBox37.Text.Replace(".", ",")
                TextBox37.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Закрытый переход"

    ''' <summary>
    ''' Cleans the key typed into TextBox1G, then rebuilds ComboBox11 from the MASSIVPAM record with
    ''' that key and mirrors the key into TextBox1. The two parts have separate Try blocks, so a
    ''' failure during cleaning does not stop the rebuild.
    ''' </summary>
    Private Sub TextBox1G_TextChanged(sender As Object, e As EventArgs) Handles TextBox1G.TextChanged
        Try
            ' The rejected set includes "#", "^" and "*", the separators that split MASSIVPAM, so
            ' a key that contained them could not match field 0 of any record.
            If TextBox1G.Text.Contains("^") Or TextBox1G.Text.Contains("""") Or TextBox1G.Text.Contains("^") Or TextBox1G.Text.Contains("{") Or TextBox1G.Text.Contains("}") Or TextBox1G.Text.Contains(",") Or TextBox1G.Text.Contains("<") Or TextBox1G.Text.Contains(">") Or TextBox1G.Text.Contains("/") Or TextBox1G.Text.Contains("\") Or TextBox1G.Text.Contains(":") Or TextBox1G.Text.Contains(";") Or TextBox1G.Text.Contains("?") Or TextBox1G.Text.Contains("|") Or TextBox1G.Text.Contains("*") Or TextBox1G.Text.Contains("=") Or TextBox1G.Text.Contains("`") Or TextBox1G.Text.Contains("#") Then
                Dim start1 As Integer = TextBox1G.SelectionStart
                ' The message box is system-modal and blocks until it is dismissed; the caret
                ' position was saved just before it.
                MsgBox("Не допускается употребление следующих символов: # " & Chr(34) & " , < > / " & "\ : ; ? | * = ` ^ { }", vbCritical + vbSystemModal, "Ошибка")


                ' Assigning the cleaned text re-enters this handler. The nested call finds nothing
                ' to remove and runs the rebuild for the cleaned text, after which this call runs
                ' the rebuild again with the same text.
                TextBox1G.Text = TextBox1G.Text.Replace("^", "").Replace(",", "").Replace("<", "").Replace(">", "").Replace("/", "").Replace("\", "").Replace(Chr(34), "").Replace(":", "").Replace(";", "").Replace("?", "").Replace("*", "").Replace("|", "").Replace("`", "").Replace("#", "").Replace("^", "").Replace("{", "").Replace("}", "").Replace("=", "")
                TextBox1G.SelectionStart = start1
                TextBox1G.Focus()

            End If

        Catch ex As Exception

        End Try
        Try
            ' The combo and DataGridView4 are emptied before the search, so a key with no matching
            ' record leaves both empty.
            ComboBox11.Items.Clear()
            DataGridView4.Rows.Clear()
            If MASSIVPAM <> "" Then



                Dim Massivstr As String() = MASSIVPAM.Split("#")

                For i As Integer = 0 To Massivstr.Length - 1

                    Dim MASSIVCELL As String() = Massivstr(i).ToString.Split("^")
                    ' Every record whose key matches appends its group names, so duplicate keys
                    ' give one combined list.
                    If MASSIVCELL(0) = TextBox1G.Text Then


                        Dim Massivstr3 As String() = MASSIVCELL(1).ToString.Split("*")
                        ' Group names are read from every sixth item, using the same
                        ' complete-group bound as the selection handlers.
                        For k As Double = 0 To Massivstr3.Length / 6 - 1

                            '0,A,B,C,D,E 
                            ComboBox11.Items.Add(Massivstr3(k * 6))

                        Next
                        ' Setting index 0 raises ComboBox11_SelectedIndexChanged, which fills the
                        ' controls. If the record has no complete group, the list is empty and
                        ' no index is set.
                        If ComboBox11.Items.Count > 0 Then
                            ComboBox11.SelectedIndex = 0
                        End If
                    End If


                Next


            End If


            Try

                ' TextBox1 gets the same key; the comparison skips the assignment when the two
                ' already agree.
                If TextBox1.Text <> TextBox1G.Text Then

                    TextBox1.Text = TextBox1G.Text

                End If
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Closed-crossing counterpart of ComboBox8_SelectedIndexChanged. It uses the same record and
    ''' flag-list parsing, keyed by TextBox1G.Text, and fills the G-suffixed controls and
    ''' DataGridView4.
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        Try
            If MASSIVPAM <> "" Then


                DataGridView4.RowCount = 0
                Dim Massivstr As String() = MASSIVPAM.Split("#")

                For i As Integer = 0 To Massivstr.Length - 1

                    Dim Massivstr2 As String() = Massivstr(i).ToString.Split("^")
                    If Massivstr2(0) = TextBox1G.Text Then
                        Dim Massivstr3 As String() = Massivstr2(1).ToString.Split("*")

                        For k As Double = 0 To Massivstr3.Length / 6 - 1

                            '0,A,B,C,D,E 
                            If Massivstr3(k * 6) = ComboBox11.Text Then

                                ' Here the cell number comes from offset 5 of the group, whereas
                                ' the open-trench handler uses offset 1.
                                Dim num As String = Massivstr3(k * 6 + 5) 'Номер ячеейки

                                If num <> "" Then
                                    For m As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1

                                        ' Only rows of type "Закрытый переход" match, and the
                                        ' first such row with this number is used.
                                        If Первоначальная_База.DataGridView8.Item(1, m).Value = num And Первоначальная_База.DataGridView8.Item(2, m).Value = "Закрытый переход" Then

                                            Dim Massivstr4 As String() = Первоначальная_База.DataGridView8.Item(5, m).Value.ToString.Split("^")

                                            ' The values are applied only when column 5 splits
                                            ' into exactly nine fields. Any other count leaves
                                            ' every G control unchanged, yet the row search still
                                            ' ends at this row.
                                            If Massivstr4.Length = 9 Then
                                                If Massivstr4(0) = "1" Then
                                                    CheckBox1G.Checked = True
                                                Else
                                                    CheckBox1G.Checked = False
                                                End If

                                                ' Field 2 sets CheckBox3G; field 1 is not read by
                                                ' this handler.
                                                If Massivstr4(2) = "1" Then
                                                    CheckBox3G.Checked = True
                                                Else
                                                    CheckBox3G.Checked = False
                                                End If

                                                TextBox4G.Text = Massivstr4(3)
                                                TextBox5G.Text = Massivstr4(4)
                                                TextBox6G.Text = Massivstr4(5)
                                                TextBox7G.Text = Massivstr4(6)
                                                TextBox8G.Text = Massivstr4(7)
                                                ' Field 8 sets CheckBox16: "1" checks it, and any
                                                ' other value clears it.
                                                If Massivstr4(8) = "1" Then
                                                    CheckBox16.Checked = True
                                                Else
                                                    CheckBox16.Checked = False
                                                End If

                                            End If

                                            Exit For

                                        End If

                                    Next
                                End If
                                Exit For
                            End If

                        Next

                        ' Same block layout as in the ComboBox8 handler, sized by
                        ' ComboBox11.Items.Count + 1. When one record matched,
                        ' TextBox1G_TextChanged filled ComboBox11 from that record's field 1, so
                        ' the block size follows that record's group count.
                        Try
                            If Massivstr2(2) <> "" Then
                                Dim Massivstr_B As String() = Massivstr2(2).ToString.Split("*")
                                Dim k21 As Integer = Math.Round(Massivstr_B.Length / (ComboBox11.Items.Count + 1))
                                Dim j21 As Integer = ComboBox11.Items.Count + 1


                                For ix As Integer = 0 To k21 - 1
                                    For l As Integer = 0 To ComboBox11.Items.Count - 1
                                        If ComboBox11.SelectedIndex = l Then
                                            If Massivstr_B(ix * j21 + 1 + l) = "1" Then
                                                DataGridView4.Rows.Add()
                                                DataGridView4.Item(1, DataGridView4.RowCount - 1).Value = Massivstr_B(ix * j21)
                                            End If
                                        End If

                                    Next
                                Next

                            End If

                        Catch ex As Exception

                        End Try

                    End If

                Next

                DataGridView4.CurrentCell = Nothing
                DataGridView4.ClearSelection()

                Try
                    ' Keeps ComboBox4 on the same group name as ComboBox11, as the open-trench
                    ' handler does with ComboBox8.
                    If ComboBox4.Text <> ComboBox11.Text Then
                        ComboBox4.Text = ComboBox11.Text

                    End If
                Catch ex As Exception

                End Try


            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Whole numbers only, like TextBox3M.
    ''' </summary>
    Private Sub TextBox3G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox3G_TextChanged(sender As Object, e As EventArgs) Handles TextBox3G.TextChanged
        Try
            Dim start1 As Integer = TextBox3G.SelectionStart

            If TextBox3G.Text.Contains(".") Then
                TextBox3G.Text = TextBox3G.Text.Replace(".", ",")
                TextBox3G.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox2M: digits, "/", ".", "-" and Backspace.
    ''' </summary>
    Private Sub TextBox2G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "/" Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        If e.KeyChar <> ChrW(Keys.Back) Then
                            e.Handled = True
                        End If
                    End If

                End If

            End If
        End If


    End Sub

    ''' <summary>
    ''' Decimal entry for TextBox4G, paired with the dot-to-comma handler below.
    ''' </summary>
    Private Sub TextBox4G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns "12.75" into "12,75" and restores the caret, just as the M-suffixed boxes do.
    ''' </summary>
    Private Sub TextBox4G_TextChanged(sender As Object, e As EventArgs) Handles TextBox4G.TextChanged
        Try
            Dim start1 As Integer = TextBox4G.SelectionStart

            If TextBox4G.Text.Contains(".") Then
                TextBox4G.Text = TextBox4G.Text.Replace(".", ",")
                TextBox4G.SelectionStart = start1
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class

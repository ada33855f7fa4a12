' Restricts four decimal boxes to typed digits and a comma separator, and fills the cable form's
' dependent fields from the packed string MASSIVPAM and from DataGridView8 on Первоначальная_База.
' Control flows from TextBox1T, whose text picks a MASSIVPAM record and lists its groups in
' ComboBox5. Selecting a group sets the ComboBox2 layout and distances, the reference values in
' TextBox100/TextBox34/TextBox33, and the rows of DataGridView5. CheckBox17 and CheckBox18 clear
' each other, and their state decides which key and category the reference lookup uses. The same
' MASSIVPAM parsing appears in three handlers, and every handler swallows its exceptions.
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets digits, comma, period and Backspace through; any other typed key is dropped by setting
    ''' Handled. Text pasted into the box does not raise KeyPress, so only typing is filtered.
    ''' </summary>
    Private Sub TextBox5G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5G.KeyPress

        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," And e.KeyChar <> "." Then
                ' The empty branch lets Backspace through; every other non-digit, non-separator
                ' key falls to the Else.
                If e.KeyChar = ControlChars.Back Then
                Else
                    e.Handled = True
                End If

            End If
        End If

    End Sub
    ''' <summary>
    ''' Turns a period into a comma, so "12.5" becomes "12,5" and both keys give one separator.
    ''' Assigning Text moves the caret to the start, so the position read first is put back. The
    ''' assignment raises this handler again, but the new text has no period, so the nested call
    ''' changes nothing.
    ''' </summary>
    Private Sub TextBox5G_TextChanged(sender As Object, e As EventArgs) Handles TextBox5G.TextChanged
        Try
            Dim selst As Integer = TextBox5G.SelectionStart
            If TextBox5G.Text.Contains(".") = True Then
                TextBox5G.Text = TextBox5G.Text.Replace(".", ",")
                TextBox5G.SelectionStart = selst
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same key filter as TextBox5G_KeyPress, for TextBox6G.
    ''' </summary>
    Private Sub TextBox6G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6G.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," And e.KeyChar <> "." Then
                If e.KeyChar = ControlChars.Back Then
                Else
                    e.Handled = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same period-to-comma step and caret restore as TextBox5G_TextChanged.
    ''' </summary>
    Private Sub TextBox6G_TextChanged(sender As Object, e As EventArgs) Handles TextBox6G.TextChanged
        Try
            Dim selst As Integer = TextBox6G.SelectionStart
            If TextBox6G.Text.Contains(".") = True Then
                TextBox6G.Text = TextBox6G.Text.Replace(".", ",")
                TextBox6G.SelectionStart = selst
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox5G_KeyPress, for TextBox7G.
    ''' </summary>
    Private Sub TextBox7G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7G.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," And e.KeyChar <> "." Then
                If e.KeyChar = ControlChars.Back Then
                Else
                    e.Handled = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same period-to-comma step and caret restore as TextBox5G_TextChanged.
    ''' </summary>
    Private Sub TextBox7G_TextChanged(sender As Object, e As EventArgs) Handles TextBox7G.TextChanged
        Try
            Dim selst As Integer = TextBox7G.SelectionStart
            If TextBox7G.Text.Contains(".") = True Then
                TextBox7G.Text = TextBox7G.Text.Replace(".", ",")
                TextBox7G.SelectionStart = selst
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox5G_KeyPress, for TextBox8G.
    ''' </summary>
    Private Sub TextBox8G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8G.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," And e.KeyChar <> "." Then
                If e.KeyChar = ControlChars.Back Then
                Else
                    e.Handled = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same period-to-comma step and caret restore as TextBox5G_TextChanged.
    ''' </summary>
    Private Sub TextBox8G_TextChanged(sender As Object, e As EventArgs) Handles TextBox8G.TextChanged
        Try
            Dim selst As Integer = TextBox8G.SelectionStart
            If TextBox8G.Text.Contains(".") = True Then
                TextBox8G.Text = TextBox8G.Text.Replace(".", ",")
                TextBox8G.SelectionStart = selst
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checking swaps TextBox32 to KofTTR, relabels the box and shows TextBox33; unchecking
    ''' restores KofTR and hides TextBox33. Setting CheckBox18 to False raises
    ''' CheckBox18_CheckedChanged if it was checked, and that handler runs its own lookup first. The
    ''' lookup below then runs last and decides the final field values.
    ''' </summary>
    Private Sub CheckBox17_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox17.CheckedChanged
        Try
            If CheckBox17.Checked = True Then
                TextBox32.Text = KofTTR
                CheckBox17.Text = "Добавить футляр в мм, d ="
                TextBox33.Visible = True
                CheckBox18.Checked = False
            Else
                TextBox32.Text = KofTR
                CheckBox17.Text = "Добавить футляр;"
                TextBox33.Visible = False
            End If
        Catch ex As Exception

        End Try

        ' The three fields are cleared first, so an absent match leaves them empty. Any exception,
        ' such as a record with no "^" part or a grid value with too few parts, is swallowed and
        ' keeps whatever was filled up to that point.
        Try
            TextBox100.Text = ""
            TextBox34.Text = ""
            TextBox33.Text = ""
            If MASSIVPAM <> "" Then

                ' MASSIVPAM as read here holds records split by "#". Each record's fields are
                ' split by "^", and field 0 is the name compared with TextBox1T. Field 1 is a "*"
                ' list in groups of six: slot 0 is the group name shown in ComboBox5, and slots 1
                ' to 4 are keys into DataGridView8.
                Dim MSP() As String = MASSIVPAM.Split("#")
                For i = 0 To MSP.Length - 1
                    Dim MSP2() As String = MSP(i).Split("^")
                    If MSP2(0) = TextBox1T.Text Then
                        Dim MSP4() As String = MSP2(1).Split("*")
                        ' Groups are walked six fields at a time; e.g. 12 fields give k = 0 and 1,
                        ' with names at indexes 0 and 6.
                        For k = 0 To MSP4.Length / 6 - 1
                            If MSP4(k * 6) = ComboBox5.Text Then

                                ' Since the two boxes clear each other, at most one is checked and
                                ' exactly one branch runs. CheckBox18 uses slot 4 with category
                                ' "Дорога", CheckBox17 uses slot 3 with "Коммуникация", and
                                ' neither uses slot 2 with "Коммуникация".
                                If CheckBox18.Checked = True Then
                                    Dim PRIVIAZKA As String = MSP4(k * 6 + 4)
                                    If PRIVIAZKA <> "" Then
                                        ' The first grid row whose column 1 equals the key and
                                        ' column 2 equals the category wins. Its column 5 is split
                                        ' by "^": part 0 goes to TextBox100 and part 1 to
                                        ' TextBox34.
                                        For v As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                            If Первоначальная_База.DataGridView8.Item(1, v).Value = PRIVIAZKA And Первоначальная_База.DataGridView8.Item(2, v).Value = "Дорога" Then
                                                Dim MSP8() As String = Первоначальная_База.DataGridView8.Item(5, v).Value.ToString.Split("^")
                                                TextBox100.Text = MSP8(0)
                                                TextBox34.Text = MSP8(1)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If

                                If CheckBox17.Checked = True Then
                                    Dim PRIVIAZKA As String = MSP4(k * 6 + 3)
                                    If PRIVIAZKA <> "" Then
                                        For v As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                            If Первоначальная_База.DataGridView8.Item(1, v).Value = PRIVIAZKA And Первоначальная_База.DataGridView8.Item(2, v).Value = "Коммуникация" Then
                                                Dim MSP8() As String = Первоначальная_База.DataGridView8.Item(5, v).Value.ToString.Split("^")
                                                TextBox100.Text = MSP8(0)
                                                TextBox34.Text = MSP8(1)
                                                ' Only the CheckBox17 branch fills TextBox33, from
                                                ' part 3; that is the box made visible when
                                                ' CheckBox17 is checked.
                                                TextBox33.Text = MSP8(3)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If

                                If CheckBox18.Checked = False And CheckBox17.Checked = False Then
                                    Dim PRIVIAZKA As String = MSP4(k * 6 + 2)
                                    If PRIVIAZKA <> "" Then
                                        For v As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                            If Первоначальная_База.DataGridView8.Item(1, v).Value = PRIVIAZKA And Первоначальная_База.DataGridView8.Item(2, v).Value = "Коммуникация" Then
                                                Dim MSP8() As String = Первоначальная_База.DataGridView8.Item(5, v).Value.ToString.Split("^")
                                                TextBox100.Text = MSP8(0)
                                                TextBox34.Text = MSP8(1)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If

                                ' The search stops at the first group named like ComboBox5.Text;
                                ' later groups with the same name in this record are not read.
                                Exit For

                            End If
                        Next


                    End If
                Next

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checking this box unchecks CheckBox17, which runs CheckBox17's Else branch (KofTR, TextBox33
    ''' hidden) and its lookup. Unchecking this box leaves CheckBox17 as it is.
    ''' </summary>
    Private Sub CheckBox18_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox18.CheckedChanged

        Try
            If CheckBox18.Checked = True Then
                CheckBox17.Checked = False
            End If
        Catch ex As Exception

        End Try

        ' Repeats the lookup from CheckBox17_CheckedChanged so the fields follow the final state
        ' of both boxes. A change to the MASSIVPAM or grid layout must be made in this copy, in
        ' CheckBox17_CheckedChanged and in ComboBox5_SelectedIndexChanged.
        Try
            TextBox100.Text = ""
            TextBox34.Text = ""
            TextBox33.Text = ""
            If MASSIVPAM <> "" Then

                Dim MSP() As String = MASSIVPAM.Split("#")
                For i = 0 To MSP.Length - 1
                    Dim MSP2() As String = MSP(i).Split("^")
                    If MSP2(0) = TextBox1T.Text Then
                        Dim MSP4() As String = MSP2(1).Split("*")
                        For k = 0 To MSP4.Length / 6 - 1
                            If MSP4(k * 6) = ComboBox5.Text Then

                                If CheckBox18.Checked = True Then
                                    Dim PRIVIAZKA As String = MSP4(k * 6 + 4)
                                    If PRIVIAZKA <> "" Then
                                        For v As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                            If Первоначальная_База.DataGridView8.Item(1, v).Value = PRIVIAZKA And Первоначальная_База.DataGridView8.Item(2, v).Value = "Дорога" Then
                                                Dim MSP8() As String = Первоначальная_База.DataGridView8.Item(5, v).Value.ToString.Split("^")
                                                TextBox100.Text = MSP8(0)
                                                TextBox34.Text = MSP8(1)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If

                                If CheckBox17.Checked = True Then
                                    Dim PRIVIAZKA As String = MSP4(k * 6 + 3)
                                    If PRIVIAZKA <> "" Then
                                        For v As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                            If Первоначальная_База.DataGridView8.Item(1, v).Value = PRIVIAZKA And Первоначальная_База.DataGridView8.Item(2, v).Value = "Коммуникация" Then
                                                Dim MSP8() As String = Первоначальная_База.DataGridView8.Item(5, v).Value.ToString.Split("^")
                                                TextBox100.Text = MSP8(0)
                                                TextBox34.Text = MSP8(1)
                                                TextBox33.Text = MSP8(3)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If

                                If CheckBox18.Checked = False And CheckBox17.Checked = False Then
                                    Dim PRIVIAZKA As String = MSP4(k * 6 + 2)
                                    If PRIVIAZKA <> "" Then
                                        For v As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                            If Первоначальная_База.DataGridView8.Item(1, v).Value = PRIVIAZKA And Первоначальная_База.DataGridView8.Item(2, v).Value = "Коммуникация" Then
                                                Dim MSP8() As String = Первоначальная_База.DataGridView8.Item(5, v).Value.ToString.Split("^")
                                                TextBox100.Text = MSP8(0)
                                                TextBox34.Text = MSP8(1)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If

                                Exit For

                            End If
                        Next


                    End If
                Next

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Indexes 0, 1 and 2 size GroupBox4 to heights 50, 95 and 145. They show no distance box,
    ''' TextBox35 alone, or TextBox35 with TextBox38 respectively. Other indexes leave the layout as
    ''' it is. ComboBox5_SelectedIndexChanged sets this index from grid flags, so this handler also
    ''' runs as a result of picking a group.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            If ComboBox2.SelectedIndex = 2 Then
                GroupBox4.Size = New Size(254, 145)
                Label48.Text = "Расстояние между 1 и 2-ой линией, мм.:"
                Label48.Visible = True
                TextBox35.Visible = True
                Label56.Visible = True
                TextBox38.Visible = True
            End If
            If ComboBox2.SelectedIndex = 1 Then
                GroupBox4.Size = New Size(254, 95)
                Label48.Text = "Расстояние между крайними линиями, мм.:"
                TextBox35.Visible = True
                TextBox38.Visible = False
                Label48.Visible = True
                Label56.Visible = False
            End If
            If ComboBox2.SelectedIndex = 0 Then
                GroupBox4.Size = New Size(254, 50)
                TextBox38.Visible = False
                Label56.Visible = False
                TextBox35.Visible = False
                Label48.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The rejected characters include "#", "^" and "*", the separators MASSIVPAM is split on. A
    ''' name holding one of them could never match a whole record field.
    ''' </summary>
    Private Sub TextBox1T_TextChanged(sender As Object, e As EventArgs) Handles TextBox1T.TextChanged
        Try
            If TextBox1T.Text.Contains("^") = True Or TextBox1T.Text.Contains("""") = True Or TextBox1T.Text.Contains("^") = True Or TextBox1T.Text.Contains("{") = True Or TextBox1T.Text.Contains("}") = True Or TextBox1T.Text.Contains(",") = True Or TextBox1T.Text.Contains("<") = True Or TextBox1T.Text.Contains(">") = True Or TextBox1T.Text.Contains("/") = True _
            Or TextBox1T.Text.Contains("\") = True Or TextBox1T.Text.Contains(":") = True Or TextBox1T.Text.Contains(";") = True Or TextBox1T.Text.Contains("?") = True Or TextBox1T.Text.Contains("|") = True Or TextBox1T.Text.Contains("*") = True _
            Or TextBox1T.Text.Contains("=") = True Or TextBox1T.Text.Contains("`") = True Or TextBox1T.Text.Contains("#") = True Then
                Dim selst As Integer = TextBox1T.SelectionStart
                MsgBox("Не допускается употребление следующих символов: # " & """" & " , < > / \ : ; ? | * = ` ^ { }", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                ' Assigning the stripped text raises this handler again. The nested call sees
                ' clean text and runs the rebuild below, then this call rebuilds once more; the
                ' Clear calls keep the list from doubling.
                TextBox1T.Text = TextBox1T.Text.Replace("^", "").Replace(",", "").Replace("<", "").Replace(">", "").Replace("/", "").Replace("\", "").Replace("""", "").Replace(":", "").Replace(";", "").Replace("?", "").Replace("*", "").Replace("|", "").Replace("`", "").Replace("#", "").Replace("^", "").Replace("{", "").Replace("}", "").Replace("=", "")
                TextBox1T.SelectionStart = selst
                TextBox1T.Focus()
            End If

        Catch ex As Exception

        End Try

        ' Rebuilds the group list for the name now in TextBox1T and empties the grid and the two
        ' reference fields.
        Try

            ComboBox5.Items.Clear()
            DataGridView5.Rows.Clear()
            TextBox100.Text = ""
            TextBox34.Text = ""


            If MASSIVPAM <> "" Then

                Dim MSP() As String = MASSIVPAM.Split("#")
                For i = 0 To MSP.Length - 1
                    Dim MSP2() As String = MSP(i).Split("^")
                    If MSP2(0) = TextBox1T.Text Then
                        Dim MSP3() As String = MSP2(1).Split("*")
                        ' Adds every sixth field of the record's group list, so "A*…*…*…*…*…*B*…"
                        ' yields A and B.
                        For j = 0 To MSP3.Length / 6 - 1
                            ComboBox5.Items.Add(MSP3(j * 6))
                        Next
                        If ComboBox5.Items.Count > 0 Then
                            ' The list was just cleared, so selecting index 0 changes the
                            ' selection and raises ComboBox5_SelectedIndexChanged, which fills the
                            ' rest. With no matching record ComboBox5 and DataGridView5 stay
                            ' empty.
                            ComboBox5.SelectedIndex = 0
                        End If
                    End If
                Next


            End If


            ' Copies the name to TextBox1 only when it differs, so an equal value does not
            ' reassign TextBox1 or start anything tied to its change.
            Try
                If Me.TextBox1.Text <> Me.TextBox1T.Text Then
                    Me.TextBox1.Text = Me.TextBox1T.Text
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills everything that depends on the selected group. It sets the trench layout from slot 1
    ''' and the reference fields from the checkbox state, then lists DataGridView5 rows from the
    ''' record's field 2. Last, it clears the grid selection and copies the group name to ComboBox4.
    ''' DataGridView5 is emptied only when MASSIVPAM is not empty.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged

        Try
            TextBox100.Text = ""
            TextBox34.Text = ""
            TextBox33.Text = ""
            If MASSIVPAM <> "" Then
                DataGridView5.RowCount = 0
                Dim MSP() As String = MASSIVPAM.Split("#")
                For i = 0 To MSP.Length - 1
                    Dim MSP2() As String = MSP(i).Split("^")
                    If MSP2(0) = TextBox1T.Text Then
                        Dim MSP4() As String = MSP2(1).Split("*")
                        For k = 0 To MSP4.Length / 6 - 1
                            If MSP4(k * 6) = ComboBox5.Text Then
                                ' A separate Try keeps a bad trench row from stopping the
                                ' reference lookup below. If part 7 is missing or not numeric,
                                ' TextBox35 has already been set while TextBox38 keeps its old
                                ' text.
                                Try
                                    Dim KOL As String = MSP4(k * 6 + 1)
                                    If KOL <> "" Then
                                        For v As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                            ' Slot 1 is looked up under category "Открытая
                                            ' траншея". Parts 0 and 2 of its column 5 are "1"/"0"
                                            ' flags, and parts 6 and 7 are lengths.
                                            If Первоначальная_База.DataGridView8.Item(1, v).Value = KOL And Первоначальная_База.DataGridView8.Item(2, v).Value = "Открытая траншея" Then
                                                Dim MSP6() As String = Первоначальная_База.DataGridView8.Item(5, v).Value.ToString.Split("^")
                                                ' Both flags "1" give index 2 (two distance boxes),
                                                ' one flag "1" gives index 1, and none gives index
                                                ' 0. Any other flag text leaves ComboBox2 unchanged.
                                                If MSP6(0) = "1" And MSP6(2) = "1" Then
                                                    ComboBox2.SelectedIndex = 2
                                                End If
                                                ' And binds tighter than Or, so this reads as (1 and
                                                ' 0) or (0 and 1): exactly one flag set.
                                                If MSP6(0) = "1" And MSP6(2) = "0" Or MSP6(0) = "0" And MSP6(2) = "1" Then
                                                    ComboBox2.SelectedIndex = 1
                                                End If
                                                If MSP6(0) = "0" And MSP6(2) = "0" Then
                                                    ComboBox2.SelectedIndex = 0
                                                End If
                                                ' Multiplies by 1000 to fill millimetre boxes: part
                                                ' 6 = 0,3 gives 300. CDbl parses with the current
                                                ' culture. TextBox38 gets the sum of parts 7 and 6:
                                                ' 0,2 and 0,3 give 500.
                                                TextBox35.Text = (CDbl(MSP6(6)) * 1000)
                                                TextBox38.Text = (CDbl(MSP6(7)) * 1000 + CDbl(MSP6(6)) * 1000)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Catch ex As Exception

                                End Try


                                If CheckBox18.Checked = True Then
                                    Dim PRIVIAZKA As String = MSP4(k * 6 + 4)
                                    If PRIVIAZKA <> "" Then
                                        For v As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                            If Первоначальная_База.DataGridView8.Item(1, v).Value = PRIVIAZKA And Первоначальная_База.DataGridView8.Item(2, v).Value = "Дорога" Then
                                                Dim MSP8() As String = Первоначальная_База.DataGridView8.Item(5, v).Value.ToString.Split("^")
                                                TextBox100.Text = MSP8(0)
                                                TextBox34.Text = MSP8(1)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If

                                If CheckBox17.Checked = True Then
                                    Dim PRIVIAZKA As String = MSP4(k * 6 + 3)
                                    If PRIVIAZKA <> "" Then
                                        For v As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                            If Первоначальная_База.DataGridView8.Item(1, v).Value = PRIVIAZKA And Первоначальная_База.DataGridView8.Item(2, v).Value = "Коммуникация" Then
                                                Dim MSP8() As String = Первоначальная_База.DataGridView8.Item(5, v).Value.ToString.Split("^")
                                                TextBox100.Text = MSP8(0)
                                                TextBox34.Text = MSP8(1)
                                                TextBox33.Text = MSP8(3)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If

                                If CheckBox18.Checked = False And CheckBox17.Checked = False Then
                                    Dim PRIVIAZKA As String = MSP4(k * 6 + 2)
                                    If PRIVIAZKA <> "" Then
                                        For v As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                            If Первоначальная_База.DataGridView8.Item(1, v).Value = PRIVIAZKA And Первоначальная_База.DataGridView8.Item(2, v).Value = "Коммуникация" Then
                                                Dim MSP8() As String = Первоначальная_База.DataGridView8.Item(5, v).Value.ToString.Split("^")
                                                TextBox100.Text = MSP8(0)
                                                TextBox34.Text = MSP8(1)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If

                                Exit For

                            End If
                        Next

                        ' Field 2 of the record is a "*" list in rows of ComboBox5.Items.Count + 1
                        ' entries: a name, then one flag per group in ComboBox5 order. The stride
                        ' relies on ComboBox5 holding exactly this record's groups, as
                        ' TextBox1T_TextChanged builds them.
                        Try
                            If MSP2(2) <> "" Then
                                Dim MSP6() As String = MSP2(2).Split("*")
                                ' Consider two groups with 6 fields: that gives 2 rows with stride
                                ' 3. The Double quotient is rounded when stored in the Integer.
                                Dim DLINA As Integer = MSP6.Length / (ComboBox5.Items.Count + 1)
                                Dim DLINA2 As Integer = ComboBox5.Items.Count + 1
                                For v As Integer = 0 To DLINA - 1
                                    For j As Integer = 0 To ComboBox5.Items.Count - 1
                                        ' Only the pass where j equals the selected index acts, so
                                        ' each row is checked in one flag column. Example: groups
                                        ' A and B and list "x*1*0*y*0*1" with B selected. Index 2
                                        ' is "0", so x is skipped; index 5 is "1", so y is added.
                                        If ComboBox5.SelectedIndex = j Then
                                            If MSP6(v * DLINA2 + 1 + j) = "1" Then
                                                DataGridView5.Rows.Add()
                                                ' The row name goes into column 1; no other column
                                                ' is set here.
                                                DataGridView5.Item(1, DataGridView5.RowCount - 1).Value = (MSP6(v * DLINA2))
                                            End If

                                        End If
                                    Next

                                Next
                            End If

                        Catch ex As Exception

                        End Try

                    End If
                Next

                ' Clears the current cell and selection so no row appears picked after the refill.
                DataGridView5.CurrentCell = Nothing
                DataGridView5.ClearSelection()

                ' Copies the group name to ComboBox4 only when it differs, keeping the two combo
                ' boxes in step.
                Try
                    If Me.ComboBox4.Text <> Me.ComboBox5.Text Then
                        Me.ComboBox4.Text = Me.ComboBox5.Text
                    End If
                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception

        End Try

    End Sub
End Class

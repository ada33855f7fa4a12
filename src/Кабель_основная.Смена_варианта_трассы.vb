' Rebuilds the route-object table in DataGridView100 for the variant picked in ComboBox7 and
' writes it back to the block being edited, or to a whole set of blocks. The packed MASSIVPAM
' string is parsed, and the record whose key matches a form text box is used. That record supplies
' the per-variant names, which are looked up in Первоначальная_База.DataGridView8 to load form
' controls. It also supplies a flag table that says which objects belong to the selected variant.
' The rows are then serialized into a '*'/'^' string and stored either in the block's 'KVL_proekt'
' XData or in an attribute slot chosen by koffBL. The shared fields koff, SvoistvIZM and IZMNAIM1
' are raised while the work runs and lowered at the end, and koff must be 0 on entry for anything
' to happen.
Imports System.Data.OleDb
Imports System.Data.SQLite

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every selection change, including changes made from code, and the koff test below
    ''' decides whether it does anything. Unless MASSIVPAM is empty, the table is cleared and
    ''' refilled from the new selection before it is written back, so the stored text follows the
    ''' selected variant. With an empty MASSIVPAM the old rows are written under the new variant
    ''' name.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        ' Any exception that no inner Try catches reaches the outer Catch. That Catch lowers every
        ' flag and restores the toolbar and progress bar, so the form does not stay in its busy
        ' state.
        Try

        
        ' koff = 0 is the entry condition. While code below holds koff at 1 to load controls, any
        ' selection change fired in the meantime does nothing here.
        If koff = 0 Then
            ' kolBLOK = 1 edits the single block in BlockPAM. Any other value runs the group
            ' branch over every handle listed in ObhandleKL.
            If kolBLOK = 1 Then

                ' Neither branch changes koffBL, and SvoistvIZM is back to 0 when this branch
                ' ends, so this branch and the next If exclude each other and at most one runs per
                ' call. This branch stores the result in the block's XData instead of an
                ' attribute.
                If SvoistvIZM = 0 And koffBL = DISTANCE Then
                    ' SvoistvIZM stays at 1 during the table rebuild and is set back to 0 just
                    ' before the write step.
                    SvoistvIZM = 1
                    '-------------------очистка таблицы добавление объектов трассы в таблицу
                    Try
                        ' An empty MASSIVPAM leaves the table untouched, so the rows already shown
                        ' are the ones serialized below.
                        If MASSIVPAM <> "" Then
                            ' Setting RowCount to 0 removes every row before the rows of the new
                            ' variant are added.
                            DataGridView100.RowCount = 0

                            ' MASSIVPAM holds records separated by '#'. Each record splits on '^'
                            ' into a key (field 0), a '*'-list of per-variant names (field 1) and
                            ' a '*'-list flag table (field 2).
                            Dim Mass1() As String = MASSIVPAM.Split("#")
                            For i = 0 To Mass1.Length - 1
                                ' Fields 1 and 2 are read by index. A record without two '^'
                                ' separators therefore throws, which ends the whole rebuild in the
                                ' enclosing Catch and skips any later records.
                                Dim Mass2() As String = Mass1(i).Split("^")
                                ' Every record with a matching key appends its rows, so a key
                                ' repeated in MASSIVPAM produces duplicate rows in the table.
                                If Mass2(0) = TextBox10.Text Then
                                    Dim Mass3() As String = Mass2(1).Split("*")


                                    Try
                                        If Mass2(2) <> "" Then
                                            Dim Mass4() As String = Mass2(2).Split("*")
                                            ' Field 2 is a flat table of rows, each with p1 =
                                            ' variant count + 1 entries: an object name, then one
                                            ' '1'/'0' flag per ComboBox7 item in list order. For
                                            ' example, with 3 variants the string
                                            ' 'A*1*0*1*B*0*1*0' gives p1 = 4 and k = 8 / 4 = 2
                                            ' rows.
                                            Dim k As Integer = CInt(Mass4.Length / (ComboBox7.Items.Count + 1))
                                            Dim p1 As Integer = ComboBox7.Items.Count + 1
                                            ' The inner loop only acts when kk equals
                                            ' SelectedIndex, so each row tests the single flag at
                                            ' offset 1 + SelectedIndex. In the example above,
                                            ' selecting index 2 reads entries 3 and 7: A is added
                                            ' because its flag is '1', and B is skipped because
                                            ' its flag is '0'.
                                            For jy = 0 To k - 1
                                                For kk = 0 To ComboBox7.Items.Count - 1
                                                    If ComboBox7.SelectedIndex = kk Then
                                                        ' If the flag table is shorter than k × p1, the read
                                                        ' past its end throws. Filling then stops in the
                                                        ' empty Catch, and the rows already added stay in
                                                        ' the table.
                                                        If Mass4(jy * p1 + 1 + kk) = "1" Then
                                                            DataGridView100.Rows.Add()
                                                            ' Only the name column (1) is filled. Column 2 stays
                                                            ' empty and is turned into '' by the clean-up before
                                                            ' writing.
                                                            DataGridView100.Item(1, DataGridView100.RowCount - 1).Value = Mass4(jy * p1)
                                                        End If
                                                    End If
                                                Next
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try
                                End If
                            Next


                            ' With no current cell and no selection, no row is highlighted after
                            ' the rebuild.
                            DataGridView100.CurrentCell = Nothing
                            DataGridView100.ClearSelection()

                        End If
                    Catch ex As Exception

                    End Try


                    '---------------------------
                    Try
                        ' Button29 goes back to white after each variant change. A failure here is
                        ' ignored so that it cannot block the write that follows.
                        Button29.BackColor = Color.White
                        Button29.Update()
                    Catch ex As Exception

                    End Try
                    '------------запись в атрибут

                    SvoistvIZM = 0
                    Try
                        If koff = 0 Then


                            ' IZMNAIM1 is held at 1 through the clean-up and the XData write. It
                            ' is set back to 0 after the Try, even when the write fails.
                            IZMNAIM1 = 1
                            '-------стираем пустые строки------
                            Try
                                ' Rows are walked from the bottom so that RemoveAt does not shift
                                ' rows still to be visited. Empty values in column 2 become '' so
                                ' that every value has text before serializing, and rows with no
                                ' name in column 1 are dropped.
                                For i = DataGridView100.RowCount - 1 To 0 Step -1
                                    If DataGridView100.Item(2, i).Value = Nothing Then
                                        DataGridView100.Item(2, i).Value = ""
                                    End If
                                    If DataGridView100.Item(1, i).Value = "" Or DataGridView100.Item(1, i).Value = Nothing Then

                                        DataGridView100.Rows.RemoveAt(i)
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            '------------------------------
                            Dim NAIM As String = "0"
                            Dim sled As String = ""
                            ' Each remaining row becomes 'name*value', rows are joined with '^',
                            ' and any '.' in the value becomes ','. For example, rows (A, '1.5')
                            ' and (B, '') give 'A*1,5^B*'.
                            For i = 0 To DataGridView100.RowCount - 1
                                If i = 0 Then

                                    sled = CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                                Else

                                    sled = sled & "^" & CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                                End If
                            Next


                            ' The variant name goes in front, followed by '#', so the example
                            ' stored under variant 'V1' reads 'V1#A*1,5^B*'. When no rows remain,
                            ' sled stays '' and only 'V1#' is stored.
                            NAIM = ComboBox7.Text & "#" & sled
                            '-------------------
                            Dim objv3 = Nothing
                            Dim objv4 = Nothing
                            ' GetXData fills objv4 with the type codes and objv3 with the values
                            ' of the block's existing 'KVL_proekt' data. Those values are copied
                            ' into the new array, so the block must already carry at least eight
                            ' entries. Otherwise the copy throws into the Catch and the XData is
                            ' left unchanged.
                            BlockPAM.GetXData("KVL_proekt", objv4, objv3)
                            ' The XData is rebuilt whole with eight entries: group code 1001 for
                            ' the application name first, then seven 1000 string entries.
                            Dim newObjtype(7) As Short
                            Dim newObjdata(7) As Object
                            newObjtype(0) = 1001
                            newObjtype(1) = 1000
                            newObjtype(2) = 1000
                            newObjtype(3) = 1000
                            newObjtype(4) = 1000
                            newObjtype(5) = 1000
                            newObjtype(6) = 1000
                            newObjtype(7) = 1000
                            newObjdata(0) = "KVL_proekt"
                            ' Entries 1–3 and 5–7 are copied back as read, and only entry 4 is
                            ' replaced by the variant string. The rest of the block's data
                            ' therefore survives the change.
                            newObjdata(1) = objv3(1)
                            newObjdata(2) = objv3(2)
                            newObjdata(3) = objv3(3)
                            newObjdata(4) = NAIM
                            newObjdata(5) = objv3(5)
                            newObjdata(6) = objv3(6)
                            newObjdata(7) = objv3(7)
                            ' SetXData replaces this application's data on the block, and Update
                            ' refreshes the block in the drawing.
                            BlockPAM.SetXData(newObjtype, newObjdata)
                            BlockPAM.Update()
                        End If

                    Catch exx As Exception

                    End Try

                    ' Flags and focus are restored outside the Try, so they are reset even when
                    ' the XData write failed.
                    IZMNAIM1 = 0
                    DataGridView100.Focus()
                    DataGridView100.ClearSelection()
                    DataGridView100.CurrentCell = Nothing

                End If
                ' koffBL sets four things for the kind of block being edited. It chooses which
                ' text box keys the MASSIVPAM record, which name slot of field 1 is looked up, and
                ' which controls are loaded. It also chooses which attribute index gets the
                ' result: 1 → 5, 2 → 20, 3 → 7, 4 → 6.
                If SvoistvIZM = 0 And Not koffBL = DISTANCE Then
                    SvoistvIZM = 1
                    '-------------------очистка таблицы добавление объектов трассы в таблицу
                    If koffBL = 1 Or koffBL = 2 Then
                    ' Kinds 1 and 2 share the same parsing. They differ only in the column 3 mark
                    ' that kind 2 adds and in the serialized format.
                    Try
                        If MASSIVPAM <> "" Then
                            DataGridView100.RowCount = 0

                            Dim Mass1() As String = MASSIVPAM.Split("#")
                            For i = 0 To Mass1.Length - 1
                                Dim Mass2() As String = Mass1(i).Split("^")
                                If Mass2(0) = TextBox10.Text Then
                                    Dim Mass3() As String = Mass2(1).Split("*")
                                    ' Field 1 holds groups of six entries per variant: the variant
                                    ' name, then slots 1–5 of names for the base table. Kinds 1
                                    ' and 2 use slot 1 (open trench), kind 4 uses slots 1–4, and
                                    ' kind 3 uses slot 5 (closed crossing). Trailing entries that
                                    ' do not fill a group of six are never read.
                                    For j = 0 To Mass3.Length / 6 - 1
                                        If Mass3(j * 6) = ComboBox7.Text Then
                                            GroupBox13.Text = "Вариант трассы:"

                                            ' An empty trench name skips the base-table lookup.
                                            ' PRIMENIT is then not called for this change,
                                            ' although the flag table is still read below.
                                            Dim Name1 As String = Mass3(j * 6 + 1)
                                            If Name1 <> "" Then


                                                ' Первоначальная_База.DataGridView8 is the lookup
                                                ' table: column 1 is the name, column 2 the
                                                ' category, and column 5 a '^'-separated parameter
                                                ' string. Only the first row that matches both name
                                                ' and category is used.
                                                For ii = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView8.Item(1, ii).Value = Name1 And
                                                            Первоначальная_База.DataGridView8.Item(2, ii).Value = "Открытая траншея" Then

                                                        ' The open-trench string is read at indexes 0–13 and
                                                        ' at index DISTANCE. If it is too short, the code
                                                        ' throws with the controls half loaded and koff
                                                        ' still at 1, which makes the write step below skip
                                                        ' this change.
                                                        Dim Massmm() As String = Первоначальная_База.DataGridView8.Item(5, ii).Value.ToString.Split("^")

                                                        ' koff is raised while the checkboxes, text boxes
                                                        ' and buttons are set, so a selection change fired
                                                        ' by those updates is ignored here. It is lowered
                                                        ' again before PRIMENIT runs.
                                                        koff = 1

                                                        ' Parts 0–5 are switches for six checkboxes. Any
                                                        ' value other than '1' unchecks the box.
                                                        If Massmm(0) = "1" Then
                                                            CheckBox12.Checked = True
                                                        Else
                                                            CheckBox12.Checked = False
                                                        End If

                                                        If Massmm(1) = "1" Then
                                                            CheckBox13.Checked = True
                                                        Else
                                                            CheckBox13.Checked = False
                                                        End If

                                                        If Massmm(2) = "1" Then
                                                            CheckBox11.Checked = True
                                                        Else
                                                            CheckBox11.Checked = False
                                                        End If

                                                        If Massmm(3) = "1" Then
                                                            CheckBox10.Checked = True
                                                        Else
                                                            CheckBox10.Checked = False
                                                        End If

                                                        If Massmm(4) = "1" Then
                                                            CheckBox9.Checked = True
                                                        Else
                                                            CheckBox9.Checked = False
                                                        End If

                                                        If Massmm(5) = "1" Then
                                                            CheckBox8.Checked = True
                                                        Else
                                                            CheckBox8.Checked = False
                                                        End If

                                                        ' Parts 6–9 and part DISTANCE are copied into the
                                                        ' text boxes as plain text, without conversion.
                                                        TextBox21.Text = Massmm(6)
                                                        TextBox20.Text = Massmm(7)
                                                        TextBox19.Text = Massmm(8)
                                                        TextBox18.Text = Massmm(9)
                                                        TextBox17.Text = Massmm(DISTANCE)


                                                        ' Parts 11–13 set a direction on three buttons. '0'
                                                        ' shows the Forward image with Tag '0', and any
                                                        ' other value shows Back with Tag '1'.
                                                        If Massmm(11) = "0" Then
                                                            Button6.BackgroundImage = My.Resources.Forward.ToBitmap
                                                            Button6.Tag = "0"

                                                        Else
                                                            Button6.BackgroundImage = My.Resources.Back.ToBitmap
                                                            Button6.Tag = "1"
                                                        End If

                                                        If Massmm(12) = "0" Then
                                                            Button5.BackgroundImage = My.Resources.Forward.ToBitmap
                                                            Button5.Tag = "0"

                                                        Else
                                                            Button5.BackgroundImage = My.Resources.Back.ToBitmap
                                                            Button5.Tag = "1"
                                                        End If

                                                        If Massmm(13) = "0" Then
                                                            Button4.BackgroundImage = My.Resources.Forward.ToBitmap
                                                            Button4.Tag = "0"

                                                        Else
                                                            Button4.BackgroundImage = My.Resources.Back.ToBitmap
                                                            Button4.Tag = "1"
                                                        End If

                                                        koff = 0
                                                        ' PRIMENIT is called only when a matching base-table
                                                        ' row was found, and only after the controls hold
                                                        ' the loaded values.
                                                        PRIMENIT()
                                                        Exit For
                                                    End If

                                                Next
                                            End If
                                            ' This Exit For leaves the variant loop, so only the
                                            ' first group whose name equals ComboBox7.Text is
                                            ' processed, whether or not its trench name was found.
                                            Exit For
                                        End If
                                    Next

                                    Try
                                        If Mass2(2) <> "" Then
                                            Dim Mass4() As String = Mass2(2).Split("*")
                                            ' The flag table is read the same way as in the XData
                                            ' branch. Each row tests the flag at offset 1 +
                                            ' SelectedIndex, and only the name column is filled.
                                            Dim k As Integer = CInt(Mass4.Length / (ComboBox7.Items.Count + 1))
                                            Dim p1 As Integer = ComboBox7.Items.Count + 1
                                            For jy = 0 To k - 1
                                                For kk = 0 To ComboBox7.Items.Count - 1
                                                    If ComboBox7.SelectedIndex = kk Then
                                                        If Mass4(jy * p1 + 1 + kk) = "1" Then
                                                            DataGridView100.Rows.Add()
                                                            DataGridView100.Item(1, DataGridView100.RowCount - 1).Value = Mass4(jy * p1)

                                                            ' For kind 2, each added row also gets a column 3
                                                            ' mark from CheckBox15: 'Тран.' when it is checked,
                                                            ' 'Соед.' otherwise. The kind 2 serializer stores
                                                            ' this mark as a third field.
                                                            If koffBL = 2 Then


                                                                Try
                                                                    If CheckBox15.Checked = True Then

                                                                        DataGridView100.Item(3, DataGridView100.RowCount - 1).Value = "Тран."
                                                                    Else
                                                                        DataGridView100.Item(3, DataGridView100.RowCount - 1).Value = "Соед."
                                                                    End If

                                                                Catch ex As Exception

                                                                End Try
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try
                                End If
                            Next


                            DataGridView100.CurrentCell = Nothing
                            DataGridView100.ClearSelection()

                        End If
                    Catch ex As Exception

                    End Try
                    End If

                    '---------------------------
                    If koffBL = 4 Then
                        Try
                            If MASSIVPAM <> "" Then
                                ' Kind 4 first clears the three text boxes filled from
                                ' communication or road entries. A variant without such names then
                                ' leaves them empty instead of showing the previous variant's
                                ' values.
                                TextBox12T.Text = ""
                                TextBox40.Text = ""

                                TextBox48.Text = ""
                                DataGridView100.RowCount = 0

                                Dim Mass1() As String = MASSIVPAM.Split("#")
                                For i = 0 To Mass1.Length - 1
                                    Dim Mass2() As String = Mass1(i).Split("^")
                                    ' Kind 4 keys the record by TextBox10T.Text instead of
                                    ' TextBox10.Text.
                                    If Mass2(0) = TextBox10T.Text Then
                                        Dim Mass3() As String = Mass2(1).Split("*")
                                        For j = 0 To Mass3.Length / 6 - 1
                                            If Mass3(j * 6) = ComboBox7.Text Then
                                                GroupBox13.Text = "Вариант трассы:"

                                                Try
                                                    Dim Name1 As String = Mass3(j * 6 + 1)
                                                    If Name1 <> "" Then

                                                        ' Kind 4 reads only parts 0–2 and 6–7 of the
                                                        ' open-trench entry, into its own controls. A
                                                        ' failure in this lookup is caught locally, so the
                                                        ' communication and road lookups still run.
                                                        For ii = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView8.Item(1, ii).Value = Name1 And
                                                            Первоначальная_База.DataGridView8.Item(2, ii).Value = "Открытая траншея" Then

                                                                Dim Massmm() As String = Первоначальная_База.DataGridView8.Item(5, ii).Value.ToString.Split("^")


                                                                ' Parts 0, 1 and 2 drive CheckBox23, CheckBox24 and
                                                                ' CheckBox22 in that order. Any value other than '1'
                                                                ' unchecks the box.
                                                                If Massmm(0) = "1" Then
                                                                    CheckBox23.Checked = True
                                                                Else
                                                                    CheckBox23.Checked = False
                                                                End If

                                                                If Massmm(1) = "1" Then
                                                                    CheckBox24.Checked = True
                                                                Else
                                                                    CheckBox24.Checked = False
                                                                End If

                                                                If Massmm(2) = "1" Then
                                                                    CheckBox22.Checked = True
                                                                Else
                                                                    CheckBox22.Checked = False
                                                                End If


                                                                ' Parts 6 and 7 go through CDbl, which follows the
                                                                ' current culture, and are multiplied by 1000. Under
                                                                ' a comma-decimal culture '0,7' becomes 700. Text
                                                                ' that CDbl cannot read throws and ends this lookup
                                                                ' in the local Catch.
                                                                TextBox45.Text = CDbl(Massmm(6)) * 1000
                                                                TextBox43.Text = CDbl(Massmm(7)) * 1000

                                                                Exit For
                                                            End If

                                                        Next
                                                    End If

                                                Catch ex As Exception

                                                End Try

                                                ' CheckBox25 and CheckBox26 choose which name slot
                                                ' fills TextBox12T and TextBox40. With neither
                                                ' checked, slot 2 is looked up as a communication.
                                                ' With CheckBox25, slot 3 is looked up as a
                                                ' communication. With CheckBox26, slot 4 is looked
                                                ' up as a road.
                                                If CheckBox25.Checked = False And CheckBox26.Checked = False Then


                                                    Dim Name3 As String = Mass3(j * 6 + 2)
                                                    If Name3 <> "" Then
                                                        For ii = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView8.Item(1, ii).Value = Name3 And
                                                            Первоначальная_База.DataGridView8.Item(2, ii).Value = "Коммуникация" Then

                                                                Dim Massmm() As String = Первоначальная_База.DataGridView8.Item(5, ii).Value.ToString.Split("^")
                                                                TextBox12T.Text = Massmm(0)
                                                                TextBox40.Text = Massmm(1)
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                End If

                                                Dim Name4 As String
                                                ' The two checks are independent. If both boxes are
                                                ' checked, the road lookup runs last and overwrites
                                                ' TextBox12T and TextBox40, while TextBox48 keeps
                                                ' the value set from slot 3.
                                                If CheckBox25.Checked = True Then


                                                    Name4 = Mass3(j * 6 + 3)
                                                    If Name4 <> "" Then
                                                        For ii = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView8.Item(1, ii).Value = Name4 And
                                                            Первоначальная_База.DataGridView8.Item(2, ii).Value = "Коммуникация" Then

                                                                Dim Massmm() As String = Первоначальная_База.DataGridView8.Item(5, ii).Value.ToString.Split("^")


                                                                TextBox12T.Text = Massmm(0)
                                                                TextBox40.Text = Massmm(1)
                                                                ' Only the CheckBox25 slot reads part 3 into
                                                                ' TextBox48. In the other cases TextBox48 stays
                                                                ' cleared from the start of kind 4.
                                                                TextBox48.Text = Massmm(3)

                                                                Exit For
                                                            End If

                                                        Next
                                                    End If
                                                End If

                                                Dim Name5 As String
                                                If CheckBox26.Checked = True Then

                                                    ' Slot 4 is matched under the road category, not the
                                                    ' communication category used for slots 2 and 3.
                                                    Name5 = Mass3(j * 6 + 4)
                                                    If Name5 <> "" Then
                                                        For ii = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView8.Item(1, ii).Value = Name5 And
                                                            Первоначальная_База.DataGridView8.Item(2, ii).Value = "Дорога" Then

                                                                Dim Massmm() As String = Первоначальная_База.DataGridView8.Item(5, ii).Value.ToString.Split("^")
                                                                TextBox12T.Text = Massmm(0)
                                                                TextBox40.Text = Massmm(1)
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                End If


                                                ' Processing stops after the first matching variant
                                                ' group, as in the other kinds.
                                                Exit For

                                            End If
                                        Next

                                        ' Kind 4 fills the table from the flag table but never
                                        ' calls PRIMENIT or PRIMENITG.
                                        Try
                                            If Mass2(2) <> "" Then
                                                Dim Mass4() As String = Mass2(2).Split("*")
                                                Dim k As Integer = CInt(Mass4.Length / (ComboBox7.Items.Count + 1))
                                                Dim p1 As Integer = ComboBox7.Items.Count + 1
                                                For jy = 0 To k - 1
                                                    For kk = 0 To ComboBox7.Items.Count - 1
                                                        If ComboBox7.SelectedIndex = kk Then
                                                            If Mass4(jy * p1 + 1 + kk) = "1" Then
                                                                DataGridView100.Rows.Add()
                                                                DataGridView100.Item(1, DataGridView100.RowCount - 1).Value = Mass4(jy * p1)

                                                            End If
                                                        End If
                                                    Next
                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Next


                                DataGridView100.CurrentCell = Nothing
                                DataGridView100.ClearSelection()

                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    ' Kind 3 keeps koff at 1 for the whole rebuild, not just while controls are
                    ' set. It keys the record by TextBox10G.Text and looks up slot 5 under the
                    ' closed-crossing category.
                    If koffBL = 3 Then
                        koff = 1
                        Try
                            If MASSIVPAM <> "" Then
                                DataGridView100.RowCount = 0

                                Dim Mass1() As String = MASSIVPAM.Split("#")
                                For i = 0 To Mass1.Length - 1
                                    Dim Mass2() As String = Mass1(i).Split("^")
                                    If Mass2(0) = TextBox10G.Text Then
                                        Dim Mass3() As String = Mass2(1).Split("*")
                                        For j = 0 To Mass3.Length / 6 - 1
                                            If Mass3(j * 6) = ComboBox7.Text Then

                                                GroupBox13.Text = "Вариант трассы:"
                                                Dim Name6 As String = Mass3(j * 6 + 5)

                                                If Name6 <> "" Then
                                                    For ii = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView8.Item(1, ii).Value = Name6 And
                                                                            Первоначальная_База.DataGridView8.Item(2, ii).Value = "Закрытый переход" Then

                                                            Dim Massmm() As String = Первоначальная_База.DataGridView8.Item(5, ii).Value.ToString.Split("^")
                                                            ' The controls are loaded only when the parameter
                                                            ' string has exactly 9 parts. With any other count
                                                            ' they stay unchanged, but the first matching row
                                                            ' still ends the search.
                                                            If Massmm.Length = 9 Then
                                                                If Massmm(0) = "1" Then
                                                                    CheckBox1GS.Checked = True

                                                                Else
                                                                    CheckBox1GS.Checked = False
                                                                End If


                                                                ' Parts 1 and 8 are not read. Parts 0 and 2 drive
                                                                ' the two checkboxes, and parts 3–7 are copied as
                                                                ' text into five text boxes.
                                                                If Massmm(2) = "1" Then
                                                                    CheckBox3GS.Checked = True

                                                                Else
                                                                    CheckBox3GS.Checked = False
                                                                End If

                                                                TextBox4GS.Text = Massmm(3)
                                                                TextBox5GS.Text = Massmm(4)
                                                                TextBox6GS.Text = Massmm(5)

                                                                TextBox7GS.Text = Massmm(6)
                                                                TextBox8GS.Text = Massmm(7)

                                                            End If
                                                            Exit For
                                                        End If
                                                    Next

                                                End If

                                                Exit For

                                            End If
                                        Next

                                        Try
                                            If Mass2(2) <> "" Then
                                                Dim Mass4() As String = Mass2(2).Split("*")
                                                Dim k As Integer = CInt(Mass4.Length / (ComboBox7.Items.Count + 1))
                                                Dim p1 As Integer = ComboBox7.Items.Count + 1
                                                For jy = 0 To k - 1
                                                    For kk = 0 To ComboBox7.Items.Count - 1
                                                        If ComboBox7.SelectedIndex = kk Then
                                                            If Mass4(jy * p1 + 1 + kk) = "1" Then
                                                                DataGridView100.Rows.Add()
                                                                DataGridView100.Item(1, DataGridView100.RowCount - 1).Value = Mass4(jy * p1)

                                                            End If
                                                        End If
                                                    Next
                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Next


                                DataGridView100.CurrentCell = Nothing
                                DataGridView100.ClearSelection()

                            End If
                        Catch ex As Exception

                        End Try
                        ' koff is lowered only after the table is filled, so PRIMENITG runs with
                        ' koff = 0 and the write step is reached. PRIMENITG is called even when no
                        ' closed-crossing entry matched.
                        koff = 0
                        PRIMENITG()
                    End If


                    '---------------------------
                    Try
                        ' As in the XData branch, Button29 is reset to white and any failure there
                        ' is ignored.
                        Button29.BackColor = Color.White
                        Button29.Update()
                    Catch ex As Exception

                    End Try
                    '------------запись в атрибут

                    SvoistvIZM = 0
                    Try
                        ' The write is skipped whenever koff is not 0 at this point. That happens,
                        ' for example, when loading controls for kind 1 or 2 threw after raising
                        ' koff.
                        If koff = 0 Then


                            ' IZMNAIM1 stays at 1 through the clean-up and the attribute write,
                            ' and is lowered after the Try.
                            IZMNAIM1 = 1
                            '-------стираем пустые строки------
                            Try
                                ' Same clean-up as in the XData branch: working from the bottom
                                ' up, blank values become '' and nameless rows are removed.
                                For i = DataGridView100.RowCount - 1 To 0 Step -1
                                    If DataGridView100.Item(2, i).Value = Nothing Then
                                        DataGridView100.Item(2, i).Value = ""
                                    End If
                                    If DataGridView100.Item(1, i).Value = "" Or DataGridView100.Item(1, i).Value = Nothing Then

                                        DataGridView100.Rows.RemoveAt(i)
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            '------------------------------
                            '-------------------
                            If koffBL = 2 Then
                                ' Kind 2 writes three fields per row, 'name*value*mark', with the
                                ' mark from column 3. A blank mark still leaves the trailing '*'.
                                ' For example, (A, '2.5', 'Тран.') and (B, '', blank) give
                                ' 'A*2,5*Тран.^B**'.
                                Dim sled As String = ""
                                For i = 0 To DataGridView100.RowCount - 1
                                    If i = 0 Then

                                        If DataGridView100.Item(3, i).Value = "" Then
                                            sled = CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",") & "*"

                                        Else
                                            sled = CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",") & "*" & CStr(DataGridView100.Item(3, i).Value)
                                        End If
                                    Else
                                        If DataGridView100.Item(3, i).Value = "" Then
                                            sled = sled & "^" & CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",") & "*"

                                        Else
                                            sled = sled & "^" & CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",") & "*" & CStr(DataGridView100.Item(3, i).Value)

                                        End If
                                    End If

                                Next


                                ' Kind 2 puts both ComboBox7 and ComboBox10 text before the '#',
                                ' joined by '^'. With 'V1' and 'X' the example becomes
                                ' 'V1^X#A*2,5*Тран.^B**'. Index 20 relies on the block's attribute
                                ' order. An array that is too short throws into the Catch, which
                                ' also skips the Update.
                                varAttributesBlPAM(20).TextString = ComboBox7.Text & "^" & ComboBox10.Text & "#" & sled
                            End If

                            ' Kinds 1, 3 and 4 share the two-field 'name*value' format joined by
                            ' '^'. They differ only in which attribute index gets 'variant#rows'.
                            If koffBL = 1 Then

                                Dim sled As String = ""
                            For i = 0 To DataGridView100.RowCount - 1
                                If i = 0 Then

                                    sled = CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                                Else
                                    sled = sled & "^" & CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                                End If
                            Next


                            ' Setting TextString on an entry of varAttributesBlPAM changes that
                            ' attribute's text on the block. Kind 1 uses index 5.
                            varAttributesBlPAM(5).TextString = ComboBox7.Text & "#" & sled
                            End If
                            If koffBL = 3 Then


                                Dim sled As String = ""
                                For i = 0 To DataGridView100.RowCount - 1
                                    If i = 0 Then

                                        sled = CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                                    Else
                                        sled = sled & "^" & CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                                    End If
                                Next


                                ' Kind 3 uses attribute index 7.
                                varAttributesBlPAM(7).TextString = ComboBox7.Text & "#" & sled

                            End If

                            If koffBL = 4 Then
                                Dim sled As String = ""
                                For i = 0 To DataGridView100.RowCount - 1
                                    If i = 0 Then

                                        sled = CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                                    Else
                                        sled = sled & "^" & CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                                    End If
                                Next


                                ' Kind 4 uses attribute index 6.
                                varAttributesBlPAM(6).TextString = ComboBox7.Text & "#" & sled
                            End If

                            ' Update runs once, after whichever attribute was set. For a koffBL
                            ' outside 1–4 (and not equal to DISTANCE), only the clean-up and this
                            ' Update happen.
                            BlockPAM.Update()

                        End If
                    Catch exx As Exception

                    End Try

                    ' Both flags are forced back to 0 even if the write failed or was skipped, so
                    ' the next selection change is handled.
                    IZMNAIM1 = 0
                    koff = 0
                    Try
                        ' Proverca runs after every single-block change on this path, and its
                        ' exceptions are swallowed.
                        Proverca()

                    Catch ex As Exception

                    End Try

                    DataGridView100.Focus()
                    DataGridView100.ClearSelection()
                    DataGridView100.CurrentCell = Nothing


                End If

            Else


                '---------------------групповое изменение ПС И т. п-----------------------------------------------------------------


                Dim Mass1() As String = ObhandleKL.Split("^")
                ' Group mode: ObhandleKL is a '^'-separated list of block handles, and the same
                ' variant rows are applied to each block in turn.
                If Mass1.Length > 0 Then


                    ' The toolbar is hidden and the progress bar shown for the run. Both are
                    ' swapped back after the loop or in the outer Catch.
                    ToolStrip7.Visible = False
                    ProgressBar1.Visible = True
                    ProgressBar1.Minimum = 0
                    ' Maximum is one less than the handle count, and PerformStep runs before each
                    ' block. With 3 handles the bar shows 1, then 2, then stays at 2 because
                    ' PerformStep does not pass Maximum.
                    ProgressBar1.Maximum = Mass1.Length - 1
                    ProgressBar1.Value = 0
                    ProgressBar1.Step = 1


                    ' IZMNAIM1 and SvoistvIZM both stay at 1 for the whole group run, unlike
                    ' single mode, which lowers SvoistvIZM before writing.
                    IZMNAIM1 = 1
                    SvoistvIZM = 1

                    ' Only kind 1 rebuilds the table in group mode. For other kinds the rows
                    ' already shown are kept and no attribute is written, but PRIMENIT and Update
                    ' still run for every block.
                    If koffBL = 1 Then
                        Try
                            If MASSIVPAM <> "" Then
                                DataGridView100.RowCount = 0

                                Dim Mass11() As String = MASSIVPAM.Split("#")
                                For i = 0 To Mass11.Length - 1
                                    Dim Mass2() As String = Mass11(i).Split("^")
                                    If Mass2(0) = TextBox10.Text Then
                                        Dim Mass3() As String = Mass2(1).Split("*")
                                        For j = 0 To Mass3.Length / 6 - 1
                                            If Mass3(j * 6) = ComboBox7.Text Then
                                                GroupBox13.Text = "Вариант трассы:"

                                                Dim Name1 As String = Mass3(j * 6 + 1)
                                                If Name1 <> "" Then


                                                    For ii = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView8.Item(1, ii).Value = Name1 And
                                                            Первоначальная_База.DataGridView8.Item(2, ii).Value = "Открытая траншея" Then

                                                            Dim Massmm() As String = Первоначальная_База.DataGridView8.Item(5, ii).Value.ToString.Split("^")

                                                            koff = 1

                                                            If Massmm(0) = "1" Then
                                                                CheckBox12.Checked = True
                                                            Else
                                                                CheckBox12.Checked = False
                                                            End If

                                                            If Massmm(1) = "1" Then
                                                                CheckBox13.Checked = True
                                                            Else
                                                                CheckBox13.Checked = False
                                                            End If

                                                            If Massmm(2) = "1" Then
                                                                CheckBox11.Checked = True
                                                            Else
                                                                CheckBox11.Checked = False
                                                            End If

                                                            If Massmm(3) = "1" Then
                                                                CheckBox10.Checked = True
                                                            Else
                                                                CheckBox10.Checked = False
                                                            End If

                                                            If Massmm(4) = "1" Then
                                                                CheckBox9.Checked = True
                                                            Else
                                                                CheckBox9.Checked = False
                                                            End If

                                                            If Massmm(5) = "1" Then
                                                                CheckBox8.Checked = True
                                                            Else
                                                                CheckBox8.Checked = False
                                                            End If

                                                            TextBox21.Text = Massmm(6)
                                                            TextBox20.Text = Massmm(7)
                                                            TextBox19.Text = Massmm(8)
                                                            TextBox18.Text = Massmm(9)
                                                            TextBox17.Text = Massmm(DISTANCE)


                                                            If Massmm(11) = "0" Then
                                                                Button6.BackgroundImage = My.Resources.Forward.ToBitmap
                                                                Button6.Tag = "0"

                                                            Else
                                                                Button6.BackgroundImage = My.Resources.Back.ToBitmap
                                                                Button6.Tag = "1"
                                                            End If

                                                            If Massmm(12) = "0" Then
                                                                Button5.BackgroundImage = My.Resources.Forward.ToBitmap
                                                                Button5.Tag = "0"

                                                            Else
                                                                Button5.BackgroundImage = My.Resources.Back.ToBitmap
                                                                Button5.Tag = "1"
                                                            End If

                                                            If Massmm(13) = "0" Then
                                                                Button4.BackgroundImage = My.Resources.Forward.ToBitmap
                                                                Button4.Tag = "0"

                                                            Else
                                                                Button4.BackgroundImage = My.Resources.Back.ToBitmap
                                                                Button4.Tag = "1"
                                                            End If

                                                            ' PRIMENIT is not called here. In group mode it runs
                                                            ' once per block inside the loop below instead.
                                                            koff = 0

                                                            Exit For
                                                        End If

                                                    Next
                                                End If
                                                Exit For
                                            End If
                                        Next

                                        Try
                                            If Mass2(2) <> "" Then
                                                Dim Mass4() As String = Mass2(2).Split("*")
                                                Dim k As Integer = CInt(Mass4.Length / (ComboBox7.Items.Count + 1))
                                                Dim p1 As Integer = ComboBox7.Items.Count + 1
                                                For jy = 0 To k - 1
                                                    For kk = 0 To ComboBox7.Items.Count - 1
                                                        If ComboBox7.SelectedIndex = kk Then
                                                            If Mass4(jy * p1 + 1 + kk) = "1" Then
                                                                DataGridView100.Rows.Add()
                                                                DataGridView100.Item(1, DataGridView100.RowCount - 1).Value = Mass4(jy * p1)
                                                            End If
                                                        End If
                                                    Next
                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Next


                                DataGridView100.CurrentCell = Nothing
                                DataGridView100.ClearSelection()

                            End If
                        Catch ex As Exception

                        End Try


                    End If

                    '-------стираем пустые строки------
                    Try
                        ' Unlike single mode, column 2 is blanked for every row, so each block
                        ' receives only names, such as 'A*^B*' after the variant prefix. Nameless
                        ' rows are removed bottom-up as before.
                        For i = DataGridView100.RowCount - 1 To 0 Step -1
                            DataGridView100.Item(2, i).Value = ""
                            If DataGridView100.Item(1, i).Value = "" Or DataGridView100.Item(1, i).Value = Nothing Then

                                DataGridView100.Rows.RemoveAt(i)
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    '------------------------------



                    For j = 0 To Mass1.Length - 1

                        ' The step is taken before the block is processed, so the bar advances
                        ' even for a block that then fails.
                        ProgressBar1.PerformStep()
                        ' HandleToObject sits outside any inner Try. A handle that cannot be
                        ' resolved throws to the outer Catch, which stops the run, and blocks
                        ' already processed keep their changes.
                        BlockPAM = Activdoc.HandleToObject(Mass1(j))

                        ' BlockPAM and its attribute and dynamic-property arrays are shared form
                        ' fields reassigned for each block. They hold the current block whenever
                        ' PRIMENIT is called, and the last block once the loop ends.
                        varAttributesBlPAM = BlockPAM.GetAttributes
                        vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties

                        Try
                            ' The serialized string depends only on the table and ComboBox7, so
                            ' every block gets the same text in attribute index 5. A failure for
                            ' one block is swallowed, and the loop still calls PRIMENIT and Update
                            ' for it.
                            If koff = 0 Then
                                '-------------------------------------------------------ПС-------------------------------------------
                                If koffBL = 1 Then
                                    Dim sled As String = ""
                                    For i = 0 To DataGridView100.RowCount - 1
                                        If i = 0 Then

                                            sled = CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                                        Else
                                            sled = sled & "^" & CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                                        End If
                                    Next


                                    varAttributesBlPAM(5).TextString = ComboBox7.Text & "#" & sled

                                End If

                            End If
                        Catch exx As Exception

                        End Try

                        ' PRIMENIT runs for every block whatever koffBL is, after the attribute
                        ' write.
                        PRIMENIT()

                        BlockPAM.Update()


                    Next
                    ProgressBar1.Value = ProgressBar1.Maximum
                    Try

                        ' rng.Next(2000, 2000) and rng.Next(100, 100) each return their lower
                        ' bound, so the toast always gets 2000 and a height of 100. A failure to
                        ' show it is ignored.
                        Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception

                    End Try
                End If

                ' This reset runs after the loop. GroupBox3 is re-enabled only in group mode, here
                ' and in the outer Catch.
                ProgressBar1.Visible = False
                ToolStrip7.Visible = True
                ProgressBar1.Value = 0
                IZMNAIM1 = 0
                SvoistvIZM = 0
                koff = 0

                DataGridView100.Focus()
                DataGridView100.ClearSelection()
                DataGridView100.CurrentCell = Nothing
                GroupBox3.Enabled = True


            End If

        End If

        Catch ex As Exception
            ' Reached only by exceptions no inner Try handles, such as a handle HandleToObject
            ' cannot resolve. It performs the same resets as the normal end of group mode.
            ProgressBar1.Visible = False
            ToolStrip7.Visible = True
            ProgressBar1.Value = 0
            IZMNAIM1 = 0
            SvoistvIZM = 0
            koff = 0
            ' GroupBox3 is re-enabled only when not in single-block mode, matching where the group
            ' branch re-enables it.
            If kolBLOK <> 1 Then GroupBox3.Enabled = True

        End Try
    End Sub

End Class

' Loads the cable route of the active drawing into DataGridView1 when ToolStripButton1 is clicked.
' After the FunCAD check and a dialog of the drawing's "ПРОЕКТ" entries, ComboBox1 receives layer
' names. For each layer MASSIV is called, and DataGridView2 is then read as route rows and
' ARRMASSIV as candidate objects. Each route row is copied, and for cable, coupling, polyline,
' universal and multiline rows the objects lying along its geometry are appended beneath it.
' Column 20 of ARRMASSIV is the claim flag all tests share, unclaimed objects go to DataGridView4,
' and label 10 is the common exit.
Imports System.Text.RegularExpressions

Partial Public Class Кабель_редактор
    Inherits Form

    ''' <summary>
    ''' Most stages sit in their own Try with an empty Catch. A failing stage therefore leaves its
    ''' controls part-way set, and the next stage still runs on whatever state is left. Only the
    ''' Catch around the layer loop reports an error to the user. The early exits are jumps to label
    ''' 10: before the resets, after the dialog, or from that Catch. Each of them skips the width
    ''' freezing, the success message and the caption change.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' koff is set to 1 here and back to 0 at label 10.
        koff = 1
        ' STAT starts at 0 and goes to FunCAD together with AcadApp and Activdoc, and the load
        ' carries on unless STAT is exactly 1 afterwards. The call comes before any other use of
        ' Activdoc in this method, so the undo mark, the property read and the selection all run
        ' only after it.
        Dim STAT As Integer = 0
        Кабель_основная.FunCAD(STAT, AcadApp, Activdoc)
        ' A STAT of 1 after FunCAD skips the whole load and goes to the cleanup at label 10.
        If STAT = 1 Then
            ' This jump comes before any grid or filter list is reset, so the rows and combo items
            ' of the previous load stay as they were. Label 10 then only shows DataGridView1,
            ' hides and zeroes the progress bar and sets koff back to 0.
            GoTo 10
        End If

        ' All the UI resets share this one Try, so the first one that throws skips every reset
        ' after it, while the load itself goes on with the controls as they then stand. Example:
        ' if ComboBox3 has no items, SelectedIndex = 0 throws after both grids have been cleared.
        ' ComboBox1, 2 and 4 then keep their old items, and the old layer names left in ComboBox1
        ' are opened again along with any new ones.
        Try
            ' Button6 and ToolStripButton19 get fixed captions on every load, whatever earlier
            ' actions in the editor set them to, and ToolStripButton19 also gets a bitmap made
            ' from the icon resource with ToBitmap.
            Button6.Text = "ОТКРЫТЬ ПРОВЕРКУ ФАЙЛА"
            ' Panel2 of SplitContainer3 and of SplitContainer2 is collapsed, leaving only the
            ' first panels. Nothing later in this method expands either one, so both stay
            ' collapsed after the load.
            SplitContainer3.Panel2Collapsed = True
            SplitContainer2.Panel2Collapsed = True
            ToolStripButton19.Text = "Редактор выноски МУФТЫ"
            ToolStripButton19.Image = My.Resources.Редактировать.ToBitmap()
            ' The grid stays hidden while rows are added and is shown again after the widths are
            ' fixed.
            DataGridView1.Visible = False
            ' DataGridView1 is rebuilt from nothing on each load. Every route row and object row
            ' below is appended at the bottom, so rows end up in DataGridView2 order, each route
            ' row followed by its objects. The only later change to that order is the reordering
            ' done by the upward walks under straight segments.
            DataGridView1.Rows.Clear()
            ' DataGridView4 is emptied together with DataGridView1, before either is filled, so
            ' the leftovers listed after a load come from that load's layers only.
            DataGridView4.Rows.Clear()
            DataGridView1.RowCount = 0
            DataGridView1.Refresh()
            ' ComboBox3 keeps its items and only has its selection moved to the first one.
            ' ComboBox1, 2 and 4, by contrast, have their items rebuilt.
            ComboBox3.SelectedIndex = 0
            ' ComboBox1 doubles as the work list of the load. The items it holds after the
            ' layer-list step are exactly the layers the loop near the bottom opens, one MASSIV
            ' call each, in item order.
            ComboBox1.Items.Clear()
            ComboBox1.Items.Add("!Все")
            ComboBox1.Text = "!Все"
            ' ComboBox2 and ComboBox4 are refilled during the load from columns 18 and 24 of each
            ' row added. Both start from the single "!Все" entry, and the later Contains checks
            ' keep every other value to one item.
            ComboBox2.Items.Clear()
            ComboBox2.Items.Add("!Все")
            ComboBox2.Text = "!Все"
            ComboBox4.Items.Clear()
            ComboBox4.Items.Add("!Все")
            ComboBox4.Text = "!Все"
            ' CheckBox2 to CheckBox5 are all ticked on each load, whatever they were before. This
            ' method does not read them again.
            CheckBox2.Checked = True
            CheckBox3.Checked = True
            CheckBox4.Checked = True
            CheckBox5.Checked = True
            ' ToolStripLabel100 is emptied here and is not written again by this method.
            ToolStripLabel100.Text = ""
        Catch ex As Exception
        End Try

        Try
            ' Columns 2 and 3 get the two parts of the cable code on route rows. Their default
            ' style is set to italic Times New Roman 10, so the font applies to every row,
            ' including object rows, where those cells hold an empty text and ILINE.
            DataGridView1.Columns(2).DefaultCellStyle.Font = New Font("Times New Roman", 10, FontStyle.Italic)
            DataGridView1.Columns(3).DefaultCellStyle.Font = New Font("Times New Roman", 10, FontStyle.Italic)
        Catch ex As Exception
        End Try

        Try
            ' AllCells sizing is on only while the rows load. It is switched off after the load,
            ' with the widths kept.
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' Only the twelve columns named in this block get AllCells sizing. Columns 0, 1, 5 and
            ' 7 keep whatever mode they had. So do 17, 18, 19, 23, 24 and 25, which are filled
            ' below but are never measured or frozen by this method.
            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(11).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(12).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(13).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(14).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(15).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Catch ex As Exception
        End Try

        Try
            ' "_UNDO" with "_M" places an undo mark before the load changes the drawing, for
            ' example by exploding polylines. OTM becomes 1 only if sending the command did not
            ' throw.
            Activdoc.SendCommand("_UNDO" + vbCr + "_M" + vbCr)
            OTM = 1
        Catch ex As Exception
        End Try
        ' DELAY is cleared before the project read, so a value left by an earlier run cannot
        ' decide whether this run goes past the dialog.
        DELAY = 0
        Кабель_редактор10.Close()
        ' MASSIVPAM is emptied before the read. If GetCustomByKey throws, the assignment from
        ' PROEKT is never reached and MASSIVPAM stays empty. The Split loop is skipped too, so
        ' this method then adds no rows to the dialog.
        MASSIVPAM = ""
        ' The dialog's CheckBox1 is ticked before every showing. Unless the user unticks it while
        ' the dialog is open, the layer list is built from the drawing plus the dialog rows.
        Try
            Кабель_редактор10.CheckBox1.Checked = True
            ' PROEKT starts empty, and GetCustomByKey writes the value of the "ПРОЕКТ" custom
            ' property into it through its second argument.
            Dim PROEKT As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", PROEKT)
            'Подразделения проекта
            MASSIVPAM = PROEKT
            ' The "ПРОЕКТ" custom property is a '#'-separated list, and the text of each entry
            ' before its first '^' becomes one checked row in the dialog. Example: "a^1#b^2" gives
            ' rows "a" and "b". An empty value still gives one row with an empty name, because
            ' Split returns one element.
            Dim COL As String() = MASSIVPAM.Split("#")
            ' Each '#'-separated entry adds exactly one row, so a value with two '#' marks gives
            ' three rows. An entry without '^' uses its whole text as the name. An empty entry, as
            ' in "a##b", gives a row with an empty name, which the layer-list step can later add
            ' to ComboBox1 as an item of its own.
            For i = 0 To COL.Length - 1
                Dim izz As String() = COL(i).Split("^")
                Кабель_редактор10.DataGridView100.Rows.Add()
                Кабель_редактор10.DataGridView100.Item(0, Кабель_редактор10.DataGridView100.RowCount - 1).Value = True
                Кабель_редактор10.DataGridView100.Item(1, Кабель_редактор10.DataGridView100.RowCount - 1).Value = izz(0)
            Next i
            Кабель_редактор10.DataGridView100.CurrentCell = Nothing
            Кабель_редактор10.DataGridView100.ClearSelection()
        Catch ex As Exception
            ' Any failure reading or splitting the "ПРОЕКТ" value sets DELAY to 1, which the check
            ' after the dialog reads.
            DELAY = 1
        End Try
        ' The dialog is shown only when it has rows.
        If Кабель_редактор10.DataGridView100.RowCount > 0 Then
            Кабель_редактор10.ShowDialog(Me)
        End If
        ' Loading goes on past this point only when DELAY is nonzero. Within this method only the
        ' Catch above sets it to 1, so a clean read of the project value jumps straight to label
        ' 10 unless DELAY is changed while the dialog is open.
        If DELAY = 0 Then GoTo 10
        Try
            ' With the dialog's CheckBox1 checked, the layer list is built from the drawing plus
            ' every dialog row. Unchecked, only the dialog rows ticked in column 0 are used, and
            ' nothing is read from the drawing for the list.
            If Кабель_редактор10.CheckBox1.Checked = True Then
                ' The whole drawing branch is inside this Try. If anything in it throws, for
                ' example reading EffectiveName from an entity that lacks it, the rest of the
                ' branch is skipped. That includes the merge of the dialog rows into ComboBox1,
                ' which then holds only the layers found so far.
                Try
                    ' Selection sets belong to the document and outlive this method, so a set left
                    ' under this name by an earlier run can still be present here.
                    For Each selection As Object In Activdoc.SelectionSets
                        ' SelectionSets.Add fails when the name is already taken, so a set left
                        ' under this name is deleted first.
                        If selection.Name = "Brirolio37" Then
                            selection.Delete()
                            ' The loop stops right after Delete, so it does not go on enumerating
                            ' the collection it has just changed. Only one set can carry a given
                            ' name, so nothing is left to find.
                            Exit For
                        End If
                    Next
                    ' This is a DXF filter. Group 0 "insert" limits the selection to block
                    ' references, and -4 "<OR"/"OR>" brackets the alternatives. Each group 2 value
                    ' matches the named block, or through the escaped "`*U*" any anonymous block
                    ' whose name begins with "*U", which is how dynamic block references are
                    ' named.
                    Dim fType(6) As Short
                    ' fType and fData are parallel arrays: entry k of fType is the DXF group code
                    ' and entry k of fData is its value, so both have to keep the same length.
                    ' There are seven entries here, indices 0 to 6: the type test, the two OR
                    ' brackets and the four block names between them.
                    Dim fData(6) As Object
                    fType(0) = 0 : fData(0) = "insert"
                    fType(1) = -4 : fData(1) = "<OR"
                    fType(2) = 2 : fData(2) = "Кабельная линия,`*U*"
                    fType(3) = 2 : fData(3) = "Муфта,`*U*"
                    fType(4) = 2 : fData(4) = "ГНБ,`*U*"
                    fType(5) = 2 : fData(5) = "Труба,`*U*"
                    fType(6) = -4 : fData(6) = "OR>"
                    ' The new set starts empty, and Select fills it from the drawing. This method
                    ' does not delete the set at its end, so the next run finds it under this name
                    ' and removes it in the loop above.
                    Dim selection1 = Activdoc.SelectionSets.Add("Brirolio37")
                    ' Mode 5 selects from the whole drawing without user picks. The filter arrays
                    ' go in the fourth and fifth argument places.
                    selection1.Select(5, , , fType, fData)
                    Try
                        ' Only an empty filtered result triggers the fallback. With at least one
                        ' filtered match, the drawing-wide selection is never made. With the
                        ' fallback, every block reference in the drawing is selected, and the
                        ' EffectiveName test below becomes the only name check.
                        If selection1.Count = 0 Then
                            ' ReDim without Preserve discards the old arrays and leaves one empty
                            ' slot in each. The next line fills that slot with the block-reference
                            ' type test alone.
                            ReDim fType(0)
                            ReDim fData(0)
                            fType(0) = 0 : fData(0) = "insert"
                            ' The first set is deleted before Add reuses its name, for the same
                            ' reason as at the top of this branch.
                            selection1.Delete()
                            selection1 = Activdoc.SelectionSets.Add("Brirolio37")
                            selection1.Select(5, , , fType, fData)
                        End If
                    Catch ex As Exception
                    End Try

                    ' The bar is set up and shown only in this branch. When the dialog's CheckBox1
                    ' is unticked, the bar stays hidden and keeps whatever Maximum it had, and the
                    ' leftover steps further down move that hidden bar.
                    ToolStripProgressBar1.Visible = True
                    ToolStripProgressBar1.Minimum = 0
                    ' Maximum is the size of the whole selection, but only matching blocks step
                    ' the bar here, and leftover objects step it later. PerformStep never goes
                    ' past Maximum.
                    ToolStripProgressBar1.Maximum = selection1.Count
                    ' Value starts at 0 and Step is 1, so each PerformStep below adds exactly one
                    ' until Maximum is reached.
                    ToolStripProgressBar1.Value = 0
                    ToolStripProgressBar1.Step = 1

                    ' Each entity is read late-bound, so ObjectName, EffectiveName and layer are
                    ' looked up at run time on every object of the set. An entity without one of
                    ' these members throws at that point.
                    For Each acEntity In selection1
                        If acEntity.ObjectName = "AcDbBlockReference" Then
                            ' Anonymous "*U" references pass the filter under their anonymous
                            ' name, so the real block name is checked again through EffectiveName.
                            Dim PROPER As String = acEntity.EffectiveName
                            ' The name list here has five names, one more than the filter. A
                            ' reference to "Кабельная линия 2024" reaches this test only as an
                            ' anonymous "*U" reference or through the fallback selection, and it
                            ' is then counted like the other four.
                            If PROPER = "Кабельная линия" Or PROPER = "Муфта" Or PROPER = "ГНБ" Or PROPER = "Труба" Or PROPER = "Кабельная линия 2024" Then
                                ' The bar steps once per matching reference, before its layer is
                                ' read, so a reference whose layer read throws is still counted.
                                ToolStripProgressBar1.PerformStep()
                                Try
                                    ' Items.Contains compares strings exactly, case included.
                                    ' Layer names that differ only in case, such as "Kab" and
                                    ' "KAB", therefore become two items, and both are opened
                                    ' below.
                                    Dim addres As String = acEntity.layer
                                    ' Layers whose name contains '#' are left out of the list.
                                    If Not addres.Contains("#") Then
                                        If Not ComboBox1.Items.Contains(addres) Then
                                            ComboBox1.Items.Add(addres)
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    Next
                    ' Dialog rows are added after the drawing layers, skipping names already
                    ' listed.
                    For i = 0 To Кабель_редактор10.DataGridView100.RowCount - 1
                        ' Dialog names go through the same exact-match check, so a row named like
                        ' a drawing layer adds nothing. A row holding an empty name adds an empty
                        ' item, which the layer loop then passes to MASSIV like any other name.
                        If Not ComboBox1.Items.Contains(Кабель_редактор10.DataGridView100.Item(1, i).Value) Then
                            ComboBox1.Items.Add(Кабель_редактор10.DataGridView100.Item(1, i).Value)
                        End If
                    Next
                Catch ex As Exception
                End Try

            Else

                ' Names are added here without a duplicate check. A repeated row name gives a
                ' repeated item, and that layer is loaded twice.
                For i = 0 To Кабель_редактор10.DataGridView100.RowCount - 1
                    ' Column 0 was set to True for each row when the dialog was filled, so every
                    ' row is used here unless the user cleared its box in the dialog.
                    If Кабель_редактор10.DataGridView100.Item(0, i).Value = True Then
                        ' Items are added in dialog row order, and that is the order in which the
                        ' layers are opened below.
                        ComboBox1.Items.Add(Кабель_редактор10.DataGridView100.Item(1, i).Value)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

        ' This Try wraps the whole layer loop. Its Catch is the only one in the method that tells
        ' the user about an error, and it also abandons every remaining layer and jumps to label
        ' 10.
        Try
            'открываем кабельный листы
            For i = 0 To ComboBox1.Items.Count - 1
                ' "!Все" is the catch-all entry put into each filter list at reset, not a layer,
                ' so it is skipped here.
                If ComboBox1.Items(i) <> "!Все" Then

                    ' Each layer has its own Try with an empty Catch. An error that escapes the
                    ' inner blocks drops the rest of that layer, including its leftover pass to
                    ' DataGridView4, and the loop goes on with the next item of ComboBox1.
                    Try
                        ' DataGridView2 is read right after MASSIV for this layer, so it is
                        ' emptied first to keep the previous layer's rows out.
                        DataGridView2.Rows.Clear()

                        ' ARRMASSIV holds up to 10001 object rows of 21 columns, and NUMBER bounds
                        ' every scan of it. Columns 1 and 2 are the X and Y used in every distance
                        ' below.
                        Dim ARRMASSIV(10000, 20)
                        ' NUMBER starts at 0 for each layer. If it is still 0 after MASSIV, every
                        ' candidate loop and the leftover pass below run zero times, and the route
                        ' rows are copied with no objects under them.
                        Dim NUMBER As Integer = 0
                        ' The current ComboBox1 item is passed as the layer name. After the call,
                        ' DataGridView2 is read as this layer's route rows, and ARRMASSIV rows 0
                        ' to NUMBER − 1 as its candidate objects. ARRMASSIV is declared anew for
                        ' each layer and with no element type, so its cells are Object, and each
                        ' arithmetic use below relies on VB converting the stored value.
                        MASSIV(ComboBox1.Items(i), ARRMASSIV, NUMBER)
                        Dim ILINE As String = ""
                        ' Route rows are taken in DataGridView2 order, and each row's matching
                        ' finishes before the next row is copied. That order therefore decides
                        ' which route row gets an object lying along two of them. Example: if rows
                        ' A and B both pass an object and A comes first, the object goes under A,
                        ' and B's test skips it because its flag is already "0".
                        For I1 = 0 To DataGridView2.RowCount - 1
                            ' Each cable row is appended first, and the objects matched to it are
                            ' appended right after. DataGridView1 therefore lists each cable
                            ' followed by its objects.
                            DataGridView1.Rows.Add()
                            ' The route-row copy shares one Try, so a failure at any cell leaves
                            ' the cells after it unset. The ComboBox2 and ComboBox4 updates and
                            ' the matching that follow still run, each in its own Try.
                            Try
                                ' Every write uses RowCount − 1 as the row just added. That holds
                                ' only while DataGridView1 shows no new-row placeholder. With one,
                                ' Rows.Add puts rows above it, and RowCount − 1 would name the
                                ' placeholder instead.
                                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = DataGridView2.Item(0, I1).Value
                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                ' Column 1 is ticked and its Tag is set to an empty string on
                                ' every row, route and object alike. This method never reads
                                ' either back.
                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = ""
                                ' Every row, route or object, gets ContextMenuStrip7 on its header
                                ' cell.
                                DataGridView1.Rows(DataGridView1.RowCount - 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7
                                ILINE = ""
                                Try
                                    ' A Nothing code cell becomes a Nothing string. Regex.Matches
                                    ' then throws, and the Catch leaves columns 2 and 3 unset,
                                    ' just as for a code without digits.
                                    Dim CODEKABEL As String = DataGridView2.Item(2, I1).Value
                                    Dim str As String = CODEKABEL
                                    Dim substrings = From M In Regex.Matches(str, "[0-9]+(\[0-9]+)?") Select M
                                    ' A code with no digits leaves NAMEKABEL empty, so
                                    ' NAMEKABEL(0) throws. The Catch then leaves columns 2 and 3
                                    ' unset, and ILINE stays empty, as it is cleared for each
                                    ' cable.
                                    Dim NAMEKABEL() = (From M As Match In substrings Select M.Groups(0).Value).ToArray
                                    ' The cable code is cut at its first run of digits: the text
                                    ' before the run goes to column 2 and the rest to column 3.
                                    ' Example: "AB12-3" gives "AB" and "12-3". A code that starts
                                    ' with a digit leaves column 2 empty and puts the whole code
                                    ' in column 3.
                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = CODEKABEL.Substring(0, CODEKABEL.IndexOf(NAMEKABEL(0)))
                                    ' Only the leading prefix is cut off. Example: "AB12AB"
                                    ' gives "12AB".
                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CODEKABEL.Substring(CODEKABEL.IndexOf(NAMEKABEL(0)))
                                    ' ILINE carries this cable's column 3 text to every object row
                                    ' matched to it. It is written there in white on the light
                                    ' cyan object rows.
                                    ILINE = DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                    ' Each "На трассе: " tooltip is built once, from the value as
                                    ' loaded from the drawing.
                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                Catch ex As Exception
                                End Try
                                ' The code split has its own Try, so a code that cannot be split
                                ' still lets column 4 and every later column be copied.
                                DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = DataGridView2.Item(4, I1).Value
                                DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                ' Columns 5 and 7 get no value anywhere in this method, only the
                                ' fixed tooltip "Соответствует!!!", on route rows and object rows
                                ' alike.
                                DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                ' Column 6 holds the type text. The colouring and read-only rules
                                ' below read it from DataGridView2, while the upward walks read it
                                ' back from DataGridView1 to recognise pipe rows.
                                DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = DataGridView2.Item(6, I1).Value
                                ' Rows are coloured by type: blue for crossings, red for
                                ' couplings, pink for the four line types, and light cyan for
                                ' matched objects.
                                If DataGridView2.Item(6, I1).Value = "Закрытый переход" Then
                                    For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                        row.Style.BackColor = Color.Blue
                                        row.Style.ForeColor = Color.White
                                    Next
                                End If

                                ' Each colour test compares the same type text with a different
                                ' value, so a row gets at most one colour. Any type not named
                                ' keeps the grid's default colours.
                                If DataGridView2.Item(6, I1).Value = "Муфта" Then
                                    For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                        row.Style.BackColor = Color.Red
                                        row.Style.ForeColor = Color.White
                                    Next
                                End If

                                If DataGridView2.Item(6, I1).Value = "Кабельная линия" Or
                                   DataGridView2.Item(6, I1).Value = "Универсальная линия" Or
                                    DataGridView2.Item(6, I1).Value = "Кабельная полилиния" Or
                                    DataGridView2.Item(6, I1).Value = "Кабельная мультилиния" Then
                                    For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                        ' Line rows get only a back colour and keep the default
                                        ' text colour, whereas crossing and coupling rows also get
                                        ' white text.
                                        row.Style.BackColor = Color.FromArgb(255, 192, 192)
                                    Next
                                End If

                                ' Columns 8 and 9 are copied as they are, and only column 9 gets a
                                ' tooltip.
                                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = DataGridView2.Item(8, I1).Value
                                DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = DataGridView2.Item(9, I1).Value
                                DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value

                                ' A stored "Z" in column 10 or 11 is shown as an empty cell.
                                If DataGridView2.Item(10, I1).Value = "Z" Then
                                    DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                Else
                                    DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = DataGridView2.Item(10, I1).Value
                                End If
                                ' The tooltip is built after the "Z" check, so for a stored "Z" it
                                ' shows the prefix with nothing after it rather than the letter.
                                DataGridView1.Item(10, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(10, DataGridView1.RowCount - 1).Value

                                ' Column 11 follows the same rule. Only a cell equal to "Z" is
                                ' blanked, so a value with spaces around the letter, such as " Z",
                                ' is copied as it stands.
                                If DataGridView2.Item(11, I1).Value = "Z" Then
                                    DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                Else
                                    DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = DataGridView2.Item(11, I1).Value
                                End If

                                ' Polyline and multiline rows get columns 10 and 11 read-only.
                                If DataGridView2.Item(6, I1).Value = "Кабельная полилиния" Or DataGridView2.Item(6, I1).Value = "Кабельная мультилиния" Then
                                    DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                    DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                End If
                                ' Column 11's tooltip is set after the read-only step, from the
                                ' value already cleared of "Z", in the same way as column 10's.
                                DataGridView1.Item(11, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(11, DataGridView1.RowCount - 1).Value

                                ' Columns 12 and 13 hold end points as "x;y" text. The segment
                                ' tests split them at ';' and read only parts 0 and 1, so any
                                ' third part is ignored. A text without ';' makes part 1 throw and
                                ' ends that row's matching.
                                DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = DataGridView2.Item(12, I1).Value
                                DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = DataGridView2.Item(13, I1).Value
                                ' This four-name list repeats the one in the colouring test. The
                                ' two lists are separate, so a type added to one is not picked up
                                ' by the other.
                                If DataGridView2.Item(6, I1).Value = "Кабельная линия" Or
                                  DataGridView2.Item(6, I1).Value = "Универсальная линия" Or
                                   DataGridView2.Item(6, I1).Value = "Кабельная полилиния" Or
                                    DataGridView2.Item(6, I1).Value = "Кабельная мультилиния" Then
                                    ' For the four line types, columns 14 and 15 are read-only and
                                    ' column 23 is empty. Crossings take column 14 from the
                                    ' source, and couplings take columns 14, 23 and 15.
                                    DataGridView1.Item(14, DataGridView1.RowCount - 1).ReadOnly = True
                                    DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                    DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                End If
                                If DataGridView2.Item(6, I1).Value = "Закрытый переход" Then
                                    DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = DataGridView2.Item(14, I1).Value
                                    DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                    DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                End If
                                If DataGridView2.Item(6, I1).Value = "Муфта" Then
                                    ' Column 15 of a coupling is compared with True just below. A
                                    ' cell holding False, or no value at all, gets the "Без
                                    ' колодца" tooltip.
                                    DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = DataGridView2.Item(14, I1).Value
                                    DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = DataGridView2.Item(23, I1).Value
                                    DataGridView1.Item(15, DataGridView1.RowCount - 1).Value = DataGridView2.Item(15, I1).Value
                                    ' For couplings, column 15 is compared with True, and the
                                    ' tooltip records which state it had in the drawing.
                                    If DataGridView1.Item(15, DataGridView1.RowCount - 1).Value = True Then
                                        DataGridView1.Item(15, DataGridView1.RowCount - 1).ToolTipText = "На трассе: C колодцем"
                                    Else
                                        DataGridView1.Item(15, DataGridView1.RowCount - 1).ToolTipText = "На трассе: Без колодца"
                                    End If
                                End If
                                ' These two tooltips are set for every route row after the type
                                ' branches. Line rows have nothing written to column 14, so their
                                ' tooltip holds the prefix alone.
                                DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                ' Column 17 carries the mode text that the cable and coupling
                                ' matching later reads back from DataGridView1 and splits at '^'.
                                DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = DataGridView2.Item(17, I1).Value
                                DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                ' Column 18 is the '^'- and '*'-separated text that feeds
                                ' ComboBox2 just below.
                                DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = DataGridView2.Item(18, I1).Value
                                DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value
                                ' Route rows copy column 24 whole. Object rows instead take it
                                ' from the part of ARRMASSIV column 10 before '#'.
                                DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = DataGridView2.Item(24, I1).Value
                                DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value
                                ' Column 25 is filled only on route rows. None of the object-row
                                ' blocks below sets it.
                                DataGridView1.Item(25, DataGridView1.RowCount - 1).Value = DataGridView2.Item(25, I1).Value
                                DataGridView1.Item(25, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(25, DataGridView1.RowCount - 1).Value
                            Catch ex As Exception
                            End Try
                            ' The ComboBox2 update has its own Try, so a failure in it stops
                            ' neither the ComboBox4 update nor the matching.
                            Try
                                ' Column 18 holds '^'-separated entries, and the first '*'-field
                                ' of each is added, without duplicates, to ComboBox2. Example:
                                ' "a*1^b*2^a*3" adds "a" and "b".
                                If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                    'ОБХОД ПО КОЛОДЦАМ И ЗАПИСЬ ПОВОРОТОВ
                                    Dim MASSIV1() As String = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {"^"})
                                    ' An entry without '*' adds its whole text. An empty entry, as
                                    ' between the two '^' in "a*1^^b*2", adds an empty item once.
                                    For z = 0 To MASSIV1.Length - 1
                                        Dim STR8() As String = MASSIV1(z).Split(New Char() {"*"})

                                        If ComboBox2.Items.Contains(STR8(0)) = False Then
                                            ComboBox2.Items.Add(STR8(0))
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                            ' The cell value itself is added. A Nothing cell makes this step
                            ' throw, because ComboBox items cannot be Nothing, and the Catch then
                            ' skips it.
                            Try
                                ' Column 24 values are added to ComboBox4 without duplicates, and
                                ' an empty string becomes an item of its own.
                                If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                    ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)
                                End If
                            Catch ex As Exception
                            End Try

                            Try
                                ' Couplings ("Муфта") go through the same matching as cable lines.
                                ' Their column 12 and 13 points bound the segment, and their
                                ' column 17 chooses the test.
                                If DataGridView2.Item(6, I1).Value = "Кабельная линия" Or
                                  DataGridView2.Item(6, I1).Value = "Муфта" Then

                                    ' All three cells are read before the mode is chosen. If any
                                    ' is Nothing, ToString throws, and the Catch at the end of
                                    ' this Try skips every matching branch for the row, so it gets
                                    ' no objects.
                                    Dim STR8() As String = DataGridView1.Item(12, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {";"})
                                    Dim STR9() As String = DataGridView1.Item(13, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {";"})
                                    ' Example: "1) 1 Линия^0" selects the sum-of-distances test.
                                    ' Any other first field, as in "x^0.5", selects the offset
                                    ' test with 0.5 as the distance compared with HK.
                                    Dim STR10() As String = DataGridView1.Item(17, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {"^"})
                                    ' STR10 is column 17 split at '^', and its first field picks
                                    ' the test. The two single-line values use the
                                    ' sum-of-distances test, and any other value uses the offset
                                    ' test, which reads STR10(1). A value without '^' makes
                                    ' STR10(1) throw, and the Catch at the end of the row loop
                                    ' ends all matching for this row.
                                    If STR10(0) = "1) 1 Линия" Or STR10(0) = "2) 1 Линия с ВОЛС" Then
                                        ' DLINA is the length from the column 12 point STR8 to the
                                        ' column 13 point STR9. Both are "x;y" text that VB
                                        ' converts to Double with the current culture, so the
                                        ' numbers must use that culture's decimal separator.
                                        Dim DLINA As Double = Math.Sqrt((STR8(0) - STR9(0)) * (STR8(0) - STR9(0)) + (STR8(1) - STR9(1)) * (STR8(1) - STR9(1)))
                                        ' Candidates are tried in ARRMASSIV order. Each match is
                                        ' appended at the bottom at once, and the walk may lift it
                                        ' before the next candidate is tested.
                                        For I3 = 0 To NUMBER - 1
                                            If ARRMASSIV(I3, 20) = "1" Then

                                                ' DLINA1 runs from the object to the column 13 end
                                                ' STR9, and DLINA2 from the column 12 start STR8.
                                                ' Example: start (0,0), end (10,0) and object (4,0)
                                                ' give DLINA2 = 4 and DLINA1 = 6, whose sum equals
                                                ' DLINA = 10. DLINA2 stays in scope for the upward
                                                ' walk, which compares it with the pipe rows'
                                                ' distances from the same start.
                                                Dim DLINA1 As Double = Math.Sqrt((ARRMASSIV(I3, 1) - STR9(0)) * (ARRMASSIV(I3, 1) - STR9(0)) + (ARRMASSIV(I3, 2) - STR9(1)) * (ARRMASSIV(I3, 2) - STR9(1)))
                                                Dim DLINA2 As Double = Math.Sqrt((STR8(0) - ARRMASSIV(I3, 1)) * (STR8(0) - ARRMASSIV(I3, 1)) + (STR8(1) - ARRMASSIV(I3, 2)) * (STR8(1) - ARRMASSIV(I3, 2)))
                                                ' An object counts as lying on the segment when its
                                                ' distances to the two ends add up to the segment
                                                ' length, with both sides rounded to three decimals
                                                ' and compared as text. Example: for segment
                                                ' (0,0)–(10,0), an object at (4,0.001) gives
                                                ' 4.0000001 + 6.0000001, formats to "10.000" and
                                                ' matches. At (4,0.1) it gives 4.00125 + 6.00083 =
                                                ' 10.00208, formats to "10.002" and does not.
                                                ' Because each side is rounded on its own, two
                                                ' lengths only 0.0002 apart still differ when they
                                                ' straddle a rounding step, as 10.0004 and 10.0006
                                                ' do.
                                                If Format(DLINA1 + DLINA2, "0.000") = Format(DLINA, "0.000") Then
                                                    ' If a cell fails part-way, the half-built row stays
                                                    ' in the grid. The flag in column 20 is not cleared
                                                    ' either, because that assignment sits near the end
                                                    ' of this Try. The object can then also match a
                                                    ' later route row or reach DataGridView4.
                                                    Try
                                                        DataGridView1.Rows.Add()
                                                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = ""
                                                        DataGridView1.Rows(DataGridView1.RowCount - 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7
                                                        ' Object rows map ARRMASSIV columns to grid columns
                                                        ' as 0→0, 3→6, 4→14, 5→8, 6→9, 7→4, 8→12, 9→13 and
                                                        ' 11→17, with column 10 split into 18 and 24.
                                                        ' Columns 2, 10 and 11 are emptied and made
                                                        ' read-only, as are 3 and 15.
                                                        DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 0)
                                                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                                        DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = ""
                                                        DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ILINE
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                                                        DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 7)
                                                        DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                        DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                        DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 3)
                                                        DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 5)
                                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 6)
                                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                                                        ' Object rows always get empty, read-only columns 10
                                                        ' and 11, so the "Z" rule of route rows never
                                                        ' applies to them.
                                                        DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                                        DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                                        DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                                        DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                                        DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 8)
                                                        DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 9)
                                                        DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 4)
                                                        DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 11)
                                                        DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                                        ' ARRMASSIV column 10 is taken as text. If it is
                                                        ' Nothing, Remove below throws, the row stops after
                                                        ' column 17, and the claim flag stays "1".
                                                        Dim REPERNI As String = ""
                                                        Dim COLODEZ As String = ""
                                                        REPERNI = ARRMASSIV(I3, 10)
                                                        ' Column 10 of an object row is split at its first
                                                        ' '#'. The part after it goes to column 18 and the
                                                        ' part before it to column 24. Without '#', IndexOf
                                                        ' returns −1 and Remove(0, 0) leaves the whole text
                                                        ' for column 18, while column 24 stays empty.
                                                        ' Example: "abc#d*1^e*2" gives column 24 "abc" and
                                                        ' column 18 "d*1^e*2".
                                                        REPERNI = REPERNI.Remove(0, REPERNI.IndexOf("#") + 1)
                                                        ' Only the first '#' splits. Example: "abc#d#e"
                                                        ' gives "abc" for column 24 and "d#e" for column 18.
                                                        If ARRMASSIV(I3, 10).Contains("#") = True Then
                                                            COLODEZ = ARRMASSIV(I3, 10).Substring(0, ARRMASSIV(I3, 10).IndexOf("#"))
                                                        Else
                                                            COLODEZ = ""
                                                        End If

                                                        DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = REPERNI
                                                        DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value

                                                        DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = COLODEZ
                                                        DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value

                                                        ' Column 19 is emptied on object rows. Route rows
                                                        ' never set it in this method.
                                                        DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = ""
                                                        ' This ComboBox2 update works as it does for route
                                                        ' rows, fed now by the column 18 text split off
                                                        ' ARRMASSIV column 10.
                                                        Try
                                                            If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                                                'ОБХОД ПО КОЛОДЦАМ И ЗАПИСЬ ПОВОРОТОВ
                                                                Dim MASSIV9() As String = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {"^"})
                                                                For z = 0 To MASSIV9.Length - 1
                                                                    Dim STR88() As String = MASSIV9(z).Split(New Char() {"*"})

                                                                    If ComboBox2.Items.Contains(STR88(0)) = False Then
                                                                        ComboBox2.Items.Add(STR88(0))
                                                                    End If
                                                                Next
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        ' Column 24 of a matched object joins ComboBox4
                                                        ' under the same duplicate rule. Objects whose
                                                        ' column 10 has no '#' all share the single
                                                        ' empty-string item.
                                                        Try
                                                            If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                                                ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                                            row.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                        Next
                                                        ' Column 20 is checked for "1" before every match
                                                        ' and set to "0" here once the object has a row. An
                                                        ' object is therefore listed only under the first
                                                        ' cable, piece or segment that claims it. The
                                                        ' objects still at "1" after all cables of the layer
                                                        ' are the ones put into DataGridView4.
                                                        ARRMASSIV(I3, 20) = "0"
                                                        ' Object rows get an empty column 23 and a read-only
                                                        ' column 15, as line and crossing rows do, so only
                                                        ' coupling rows carry values in those two columns.
                                                        DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                                        DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        ' The move code below finds the row to shift through
                                                        ' SelectedCells(0), not through a row index. Putting
                                                        ' the current cell on the new row here is what makes
                                                        ' that row the one that moves.
                                                        DataGridView1.CurrentCell = DataGridView1.Item(3, DataGridView1.RowCount - 1)

                                                        ' This walks upward from the row just above the new
                                                        ' one, across a run of pipe rows ("Трубный блок",
                                                        ' "Труба под дорогой", "Труба с футляром"). The
                                                        ' first row of any other type, such as the cable
                                                        ' row, ends the walk. Each pipe row whose column 12
                                                        ' point lies farther from the segment start STR8
                                                        ' than the new object (DLINA2) moves the new row up
                                                        ' one place, whatever the new row's own type. Each
                                                        ' new row is thus one insertion step that keeps the
                                                        ' pipe run under a cable ordered by distance from
                                                        ' the start. Example: with pipe rows at 3 and 7 from
                                                        ' the start and a new object at 5, the new row
                                                        ' passes the row at 7, is not moved past the row at
                                                        ' 3, and ends up between them.
                                                        For A = DataGridView1.RowCount - 2 To 0 Step -1
                                                            If DataGridView1.Item(6, A).Value <> "Трубный блок" And DataGridView1.Item(6, A).Value <> "Труба под дорогой" And DataGridView1.Item(6, A).Value <> "Труба с футляром" Then
                                                                Exit For
                                                            End If
                                                            ' Only the X and Y of the pipe row's column 12 point
                                                            ' are used. Each text part is converted to Double on
                                                            ' assignment, with the current culture. A row
                                                            ' without ';' throws at STRA(1), and the Catch ends
                                                            ' the walk with the new row wherever it then stands.
                                                            Dim STR7(2) As Double
                                                            Dim STRA() As String = DataGridView1.Item(12, A).Value.ToString.Split(New Char() {";"})
                                                            STR7(0) = STRA(0)
                                                            STR7(1) = STRA(1)
                                                            ' DLINA_OTREZ1 measures the pipe row's column 12
                                                            ' point from the same start STR8 as DLINA2, so both
                                                            ' distances share one origin.
                                                            Dim DLINA_OTREZ1 As Double = Math.Sqrt((STR8(0) - STR7(0)) * (STR8(0) - STR7(0)) + (STR8(1) - STR7(1)) * (STR8(1) - STR7(1)))
                                                            ' The test is strict, so a pipe row at exactly the
                                                            ' new object's distance stays above it. Example:
                                                            ' with pipe rows at 3 and 5 and a new object at 5,
                                                            ' neither comparison moves the new row, and it stays
                                                            ' below the row at 5.
                                                            If DLINA2 < DLINA_OTREZ1 Then
                                                                With DataGridView1
                                                                    Try
                                                                        Dim intCount As Integer = .Rows.Count
                                                                        Dim intPosition As Integer = .SelectedCells(0).OwningRow.Index
                                                                        Dim intDirection As Integer = 1
                                                                        ' Row 0 has nothing above it to move past.
                                                                        If intPosition = 0 Then
                                                                            Exit Sub
                                                                        End If
                                                                        ' The column is the one made current before the
                                                                        ' walk, column 3, so the cell re-selected after the
                                                                        ' move is in the same column.
                                                                        Dim colIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                                        Dim row As DataGridViewRow = .Rows(intPosition)
                                                                        ' Remove followed by Insert one index lower moves
                                                                        ' the row up by one. Selection and current cell are
                                                                        ' set on it again, so the next pass of the walk,
                                                                        ' which reads SelectedCells(0) afresh, moves the
                                                                        ' same row. The loop index A still points at the
                                                                        ' next row above, because the moved row has taken
                                                                        ' index A.
                                                                        .Rows.Remove(row)
                                                                        .Rows.Insert(intPosition - intDirection, row)
                                                                        ' ClearSelection leaves the re-selected cell as the
                                                                        ' only selected one, so SelectedCells(0) on the next
                                                                        ' pass cannot pick some other cell.
                                                                        .ClearSelection()
                                                                        .Rows(intPosition - intDirection).Cells(colIndex).Selected = True
                                                                        .CurrentCell = .Rows(intPosition - intDirection).Cells(colIndex)
                                                                    Catch
                                                                    End Try
                                                                End With
                                                            End If
                                                        Next
                                                    Catch ex As Exception
                                                    End Try
                                                End If
                                            End If
                                        Next
                                    Else
                                        ' This is the offset test, used when the first field of
                                        ' column 17 is neither single-line value. The row building
                                        ' and the upward walk are the same as in the branch above.
                                        Dim DLINA As Double = Math.Sqrt((STR8(0) - STR9(0)) * (STR8(0) - STR9(0)) + (STR8(1) - STR9(1)) * (STR8(1) - STR9(1)))
                                        ' The offset loop uses the same flag, so objects claimed
                                        ' earlier are skipped here too.
                                        For I3 = 0 To NUMBER - 1
                                            If ARRMASSIV(I3, 20) = "1" Then
                                                ' As in the other branch, DLINA1 runs to the column
                                                ' 13 end and DLINA2 from the column 12 start. Here
                                                ' all three distances also feed the semi-perimeter
                                                ' below.
                                                Dim DLINA1 As Double = Math.Sqrt((ARRMASSIV(I3, 1) - STR9(0)) * (ARRMASSIV(I3, 1) - STR9(0)) + (ARRMASSIV(I3, 2) - STR9(1)) * (ARRMASSIV(I3, 2) - STR9(1)))
                                                Dim DLINA2 As Double = Math.Sqrt((STR8(0) - ARRMASSIV(I3, 1)) * (STR8(0) - ARRMASSIV(I3, 1)) + (STR8(1) - ARRMASSIV(I3, 2)) * (STR8(1) - ARRMASSIV(I3, 2)))
                                                Dim P As Double = (DLINA + DLINA1 + DLINA2) / 2
                                                ' P is the semi-perimeter of the triangle formed by
                                                ' the segment start, the segment end and the object.
                                                ' Heron's formula gives its area, and 2·area/DLINA
                                                ' is the object's distance from the line through the
                                                ' segment. Example: start (0,0), end (10,0), object
                                                ' (4,3) give sides 10, 6.708 and 5, P = 10.854, area
                                                ' 15 and HK = 3. For an object exactly on the line,
                                                ' rounding can leave the product under the root
                                                ' slightly below zero, and Math.Sqrt then returns
                                                ' NaN.
                                                Dim HK As Double = 2 * Math.Sqrt(P * (P - DLINA) * (P - DLINA1) * (P - DLINA2)) / DLINA
                                                ' The object matches when HK is within 0.01 of the
                                                ' second '^'-field of column 17, read as a number,
                                                ' and each end is nearer to the object than the
                                                ' segment is long. The length conditions drop
                                                ' objects that sit at the right offset but beyond an
                                                ' end. Example: with the segment above, (14,3) also
                                                ' has HK 3, but it lies 14.32 from the start, more
                                                ' than 10, so it is rejected.
                                                If Math.Abs(STR10(1) - (HK)) < 0.01 And DLINA > DLINA1 And DLINA > DLINA2 Then
                                                    ' This row is built as in the sum-of-distances
                                                    ' branch. The same block appears eight times in this
                                                    ' method, once per test, so a change to the column
                                                    ' mapping has to be made in every copy.
                                                    Try
                                                        DataGridView1.Rows.Add()
                                                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = ""
                                                        DataGridView1.Rows(DataGridView1.RowCount - 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7
                                                        DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 0)
                                                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                                        DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = ""
                                                        DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ILINE
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                                                        DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                                                        DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 7)
                                                        DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                        DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                        DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 3)
                                                        DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 5)
                                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 6)
                                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                                        DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                                        DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                                        DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                                        DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 8)
                                                        DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 9)
                                                        DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 4)
                                                        DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 11)
                                                        DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                                        Dim REPERNI As String = ""
                                                        Dim COLODEZ As String = ""
                                                        REPERNI = ARRMASSIV(I3, 10)
                                                        REPERNI = REPERNI.Remove(0, REPERNI.IndexOf("#") + 1)
                                                        If ARRMASSIV(I3, 10).Contains("#") = True Then
                                                            COLODEZ = ARRMASSIV(I3, 10).Substring(0, ARRMASSIV(I3, 10).IndexOf("#"))
                                                        Else
                                                            COLODEZ = ""
                                                        End If

                                                        DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = REPERNI
                                                        DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value

                                                        DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = COLODEZ
                                                        DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value

                                                        DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = ""
                                                        Try
                                                            If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                                                'ОБХОД ПО КОЛОДЦАМ И ЗАПИСЬ ПОВОРОТОВ
                                                                Dim MASSIV9() As String = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {"^"})
                                                                For z = 0 To MASSIV9.Length - 1
                                                                    Dim STR88() As String = MASSIV9(z).Split(New Char() {"*"})

                                                                    If ComboBox2.Items.Contains(STR88(0)) = False Then
                                                                        ComboBox2.Items.Add(STR88(0))
                                                                    End If
                                                                Next
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                                                ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                                            row.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                        Next
                                                        ARRMASSIV(I3, 20) = "0"
                                                        DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                                        DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                                        DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                                    Catch ex As Exception
                                                    End Try
                                                    ' The walk has its own Try, separate from the row
                                                    ' building. A failure while moving rows therefore
                                                    ' leaves the new row complete and claimed, only
                                                    ' perhaps not yet in its final place.
                                                    Try
                                                        ' The walk below measures the pipe rows from STR8,
                                                        ' the column 12 start, just as DLINA2 is measured.
                                                        DataGridView1.CurrentCell = DataGridView1.Item(3, DataGridView1.RowCount - 1)

                                                        For A = DataGridView1.RowCount - 2 To 0 Step -1
                                                            If DataGridView1.Item(6, A).Value <> "Трубный блок" And DataGridView1.Item(6, A).Value <> "Труба под дорогой" And DataGridView1.Item(6, A).Value <> "Труба с футляром" Then
                                                                Exit For
                                                            End If
                                                            Dim STR7(2) As Double
                                                            Dim STRA() As String = DataGridView1.Item(12, A).Value.ToString.Split(New Char() {";"})
                                                            STR7(0) = STRA(0)
                                                            STR7(1) = STRA(1)
                                                            Dim DLINA_OTREZ1 As Double = Math.Sqrt((STR8(0) - STR7(0)) * (STR8(0) - STR7(0)) + (STR8(1) - STR7(1)) * (STR8(1) - STR7(1)))
                                                            If DLINA2 < DLINA_OTREZ1 Then
                                                                With DataGridView1
                                                                    Try
                                                                        Dim intCount As Integer = .Rows.Count
                                                                        Dim intPosition As Integer = .SelectedCells(0).OwningRow.Index
                                                                        Dim intDirection As Integer = 1
                                                                        If intPosition = 0 Then
                                                                            Exit Sub
                                                                        End If
                                                                        Dim colIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                                        Dim row As DataGridViewRow = .Rows(intPosition)
                                                                        .Rows.Remove(row)
                                                                        .Rows.Insert(intPosition - intDirection, row)
                                                                        .ClearSelection()
                                                                        .Rows(intPosition - intDirection).Cells(colIndex).Selected = True
                                                                        .CurrentCell = .Rows(intPosition - intDirection).Cells(colIndex)
                                                                    Catch
                                                                    End Try
                                                                End With
                                                            End If
                                                        Next
                                                    Catch ex As Exception
                                                    End Try
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                ' Polyline rows are matched piece by piece. Each piece runs over
                                ' every free object and claims what it matches, so an object at a
                                ' vertex shared by two pieces goes to the piece tried first.
                                If DataGridView2.Item(6, I1).Value = "Кабельная полилиния" Then
                                    ' One Try covers the handle lookup, the explode and every
                                    ' piece. If the handle does not resolve, nothing is matched
                                    ' and the polyline row stands alone.
                                    Try
                                        ' Column 0 of the cable row holds the entity handle, which
                                        ' is used to fetch the polyline again and read its
                                        ' geometry.
                                        Dim PLINECAD As Object = Activdoc.HandleToObject(DataGridView1.Item(0, DataGridView1.RowCount - 1).Value)
                                        ' The piece table holds, per row, the kind (0 line, 1
                                        ' arc), length, start point, end point, arc centre and arc
                                        ' radius, for rows 0 to 3000.
                                        Dim ARRPLINE(,) As Object = New Object(3000, 5) {}
                                        ' COUNTARR is the next free row of ARRPLINE and advances
                                        ' only for lines and arcs, so a piece of any other kind
                                        ' leaves no row.
                                        Dim COUNTARR As Integer = 0
                                        ' Explode adds the polyline's pieces to the drawing as
                                        ' separate lines and arcs and leaves the polyline itself
                                        ' in place. Only the pieces' geometry is wanted, so each
                                        ' one is deleted at the end of its pass.
                                        Dim POLILINECOORD = PLINECAD.Explode
                                        ' POLILINECOORD is the array of objects returned by
                                        ' Explode, and its length is read late-bound on each pass.
                                        For J = 0 To POLILINECOORD.length - 1
                                            ' A line's StartPoint and EndPoint are each an array
                                            ' of three doubles, x, y and z, and only x and y are
                                            ' read later.
                                            If POLILINECOORD(J).ObjectName = "AcDbLine" Then
                                                ARRPLINE(COUNTARR, 0) = 0
                                                ARRPLINE(COUNTARR, 1) = POLILINECOORD(J).Length
                                                ' Columns 2 and 3 keep the point arrays themselves,
                                                ' which the straight-piece test later assigns to
                                                ' STR7 and STR8.
                                                ARRPLINE(COUNTARR, 2) = POLILINECOORD(J).StartPoint
                                                ARRPLINE(COUNTARR, 3) = POLILINECOORD(J).EndPoint
                                                COUNTARR += 1
                                            End If

                                            ' Arcs are recognised by the class name "AcDbArc", and
                                            ' the stored kind 1 sends them to the arc test.
                                            If POLILINECOORD(J).ObjectName = "AcDbArc" Then
                                                ARRPLINE(COUNTARR, 0) = 1
                                                ARRPLINE(COUNTARR, 1) = POLILINECOORD(J).ArcLength
                                                ' For arcs, the end points are taken from polyline
                                                ' vertices J and J+1 (vertex 0 after the last one of
                                                ' a closed polyline) rather than from the piece.
                                                ' Piece J therefore has to be the segment that
                                                ' starts at vertex J, which holds as long as Explode
                                                ' returns one piece per segment in vertex order.
                                                ARRPLINE(COUNTARR, 2) = PLINECAD.Coordinate(J)
                                                ARRPLINE(COUNTARR, 3) = PLINECAD.Coordinate(If(PLINECAD.Closed AndAlso J + 1 = POLILINECOORD.length, 0, J + 1))
                                                ' Only arcs store a centre and a radius, which the
                                                ' arc test reads. Line rows leave columns 4 and 5
                                                ' empty.
                                                ARRPLINE(COUNTARR, 4) = POLILINECOORD(J).Center
                                                ARRPLINE(COUNTARR, 5) = POLILINECOORD(J).Radius
                                                COUNTARR += 1
                                            End If
                                            ' This removes the exploded copy once its data has
                                            ' been stored in ARRPLINE. Pieces of any kind are
                                            ' deleted, including kinds that were not stored.
                                            POLILINECOORD(J).Delete()
                                        Next
                                        For A = 0 To COUNTARR - 1
                                            ' OTREZKI_MOD is the index of the last row that
                                            ' existed before this piece is scanned. The upward
                                            ' walk below stops there, so rows only move among
                                            ' those added for this same piece, never past rows of
                                            ' earlier pieces or past the cable row.
                                            Dim OTREZKI_MOD As Integer = DataGridView1.RowCount - 1
                                            ' Kind 0 rows take the sum-of-distances test. Every
                                            ' other row, which can only be kind 1, takes the arc
                                            ' test in the Else branch.
                                            If ARRPLINE(A, 0) = 0 Then

                                                Dim STR7(2) As Double
                                                Dim STR8(2) As Double
                                                STR7 = ARRPLINE(A, 2)
                                                STR8 = ARRPLINE(A, 3)
                                                ' DLINA is the straight distance between the stored
                                                ' start STR7 and end STR8 of the line piece, in X
                                                ' and Y only.
                                                Dim DLINA As Double = Math.Sqrt((STR7(0) - STR8(0)) * (STR7(0) - STR8(0)) + (STR7(1) - STR8(1)) * (STR7(1) - STR8(1)))
                                                ' Objects already claimed on an earlier piece or by
                                                ' an earlier route row are skipped through the flag.
                                                For I3 = 0 To NUMBER - 1
                                                    If ARRMASSIV(I3, 20) = "1" Then


                                                        Dim DLINA1 As Double = Math.Sqrt((ARRMASSIV(I3, 1) - STR8(0)) * (ARRMASSIV(I3, 1) - STR8(0)) + (ARRMASSIV(I3, 2) - STR8(1)) * (ARRMASSIV(I3, 2) - STR8(1)))
                                                        ' Here STR7 is the piece start and STR8 its end, the
                                                        ' reverse of the letters' roles in the
                                                        ' straight-cable test. DLINA2 is still the distance
                                                        ' from the start.
                                                        Dim DLINA2 As Double = Math.Sqrt((STR7(0) - ARRMASSIV(I3, 1)) * (STR7(0) - ARRMASSIV(I3, 1)) + (STR7(1) - ARRMASSIV(I3, 2)) * (STR7(1) - ARRMASSIV(I3, 2)))
                                                        ' This is the same rounded sum test as under
                                                        ' straight cables, applied to the stored piece, with
                                                        ' DLINA1 running to the piece end STR8.
                                                        If Format(DLINA1 + DLINA2, "0.000") = Format(DLINA, "0.000") Then
                                                            ' If a cell fails, the Tag assignment at the end of
                                                            ' this block is not reached, so a half-built row
                                                            ' carries no piece index.
                                                            Try
                                                                ' The row is built as under a straight cable, and
                                                                ' column 23 also gets the piece index as its Tag.
                                                                DataGridView1.Rows.Add()
                                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = ""
                                                                DataGridView1.Rows(DataGridView1.RowCount - 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7
                                                                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 0)
                                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                                                DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ILINE
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 7)
                                                                DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                                DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                                DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 3)
                                                                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 5)
                                                                DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 6)
                                                                DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 8)
                                                                DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 9)
                                                                DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 4)
                                                                DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 11)
                                                                DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                                                Dim REPERNI As String = ""
                                                                Dim COLODEZ As String = ""
                                                                REPERNI = ARRMASSIV(I3, 10)
                                                                REPERNI = REPERNI.Remove(0, REPERNI.IndexOf("#") + 1)
                                                                If ARRMASSIV(I3, 10).Contains("#") = True Then
                                                                    COLODEZ = ARRMASSIV(I3, 10).Substring(0, ARRMASSIV(I3, 10).IndexOf("#"))
                                                                Else
                                                                    COLODEZ = ""
                                                                End If

                                                                DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = REPERNI
                                                                DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value

                                                                DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = COLODEZ
                                                                DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value

                                                                DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = ""
                                                                Try
                                                                    If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                                                        'ОБХОД ПО КОЛОДЦАМ И ЗАПИСЬ ПОВОРОТОВ
                                                                        Dim MASSIV9() As String = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {"^"})
                                                                        For z = 0 To MASSIV9.Length - 1
                                                                            Dim STR88() As String = MASSIV9(z).Split(New Char() {"*"})

                                                                            If ComboBox2.Items.Contains(STR88(0)) = False Then
                                                                                ComboBox2.Items.Add(STR88(0))
                                                                            End If
                                                                        Next

                                                                    End If
                                                                Catch ex As Exception
                                                                End Try
                                                                Try
                                                                    If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                                                        ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)
                                                                    End If
                                                                Catch ex As Exception
                                                                End Try
                                                                For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                                                    row.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                                Next
                                                                ARRMASSIV(I3, 20) = "0"
                                                                DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                                                ' The Tag of column 23 keeps the index of the
                                                                ' polyline piece the object was found on. Arc
                                                                ' matches record it the same way.
                                                                DataGridView1.Item(23, DataGridView1.RowCount - 1).Tag = A
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                DataGridView1.CurrentCell = DataGridView1.Item(3, DataGridView1.RowCount - 1)

                                                                For B = DataGridView1.RowCount - 2 To 0 Step -1
                                                                    ' And binds tighter than Or in VB, so the walk ends
                                                                    ' on a non-pipe row or on reaching row OTREZKI_MOD,
                                                                    ' whichever comes first.
                                                                    If DataGridView1.Item(6, B).Value <> "Трубный блок" And DataGridView1.Item(6, B).Value <> "Труба под дорогой" And DataGridView1.Item(6, B).Value <> "Труба с футляром" Or OTREZKI_MOD = B Then
                                                                        Exit For
                                                                    End If
                                                                    Dim STR777(2) As Double
                                                                    Dim STRB() As String = DataGridView1.Item(12, B).Value.ToString.Split(New Char() {";"})
                                                                    STR777(0) = STRB(0)
                                                                    STR777(1) = STRB(1)
                                                                    ' Distances in this walk are measured from the piece
                                                                    ' start STR7, the end DLINA2 is measured from.
                                                                    Dim DLINA_OTREZ1 As Double = Math.Sqrt((STR7(0) - STR777(0)) * (STR7(0) - STR777(0)) + (STR7(1) - STR777(1)) * (STR7(1) - STR777(1)))
                                                                    If DLINA2 < DLINA_OTREZ1 Then
                                                                        With DataGridView1
                                                                            Try
                                                                                Dim intCount As Integer = .Rows.Count
                                                                                Dim intPosition As Integer = .SelectedCells(0).OwningRow.Index
                                                                                Dim intDirection As Integer = 1
                                                                                If intPosition = 0 Then
                                                                                    Exit Sub
                                                                                End If
                                                                                Dim colIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                                                Dim row As DataGridViewRow = .Rows(intPosition)
                                                                                .Rows.Remove(row)
                                                                                .Rows.Insert(intPosition - intDirection, row)
                                                                                .ClearSelection()
                                                                                .Rows(intPosition - intDirection).Cells(colIndex).Selected = True
                                                                                .CurrentCell = .Rows(intPosition - intDirection).Cells(colIndex)
                                                                            Catch
                                                                            End Try
                                                                        End With
                                                                    End If
                                                                Next
                                                            Catch ex As Exception
                                                            End Try
                                                        End If
                                                    End If
                                                Next
                                            Else 'ЕСЛИ ЭТО ДУГА
                                                ' Arc pieces have no straight-length test. A band
                                                ' test on the chord and the object's gap to the
                                                ' circle take its place.
                                                Dim STR7(2) As Double
                                                Dim STR8(2) As Double
                                                STR7 = ARRPLINE(A, 2)
                                                STR8 = ARRPLINE(A, 3)
                                                ' The band test comes first, so the distance to the
                                                ' circle is worked out only for objects inside the
                                                ' band.
                                                For I3 = 0 To NUMBER - 1
                                                    If ARRMASSIV(I3, 20) = "1" Then
                                                        ' CNTCDZ holds the object's X and Y as Doubles. They
                                                        ' are converted once from ARRMASSIV columns 1 and 2
                                                        ' and used by both tests.
                                                        Dim CNTCDZ(2) As Double
                                                        CNTCDZ(0) = ARRMASSIV(I3, 1)
                                                        CNTCDZ(1) = ARRMASSIV(I3, 2)
                                                        ' For arc pieces, the first check is a band test on
                                                        ' the chord from start S to end E. The dot products
                                                        ' (P−S)·(E−S) and (P−E)·(E−S) have opposite signs
                                                        ' when the object's projection onto the chord falls
                                                        ' between S and E, so their product is then
                                                        ' negative. Example: with S (0,0) and E (10,0), P
                                                        ' (4,2) gives 40 × (−60) = −2400 and passes, while P
                                                        ' (12,1) gives 120 × 20 = 2400 and fails. The bound
                                                        ' is 0.001, not 0, so a projection lying exactly on
                                                        ' an end also passes.
                                                        If ((CNTCDZ(0) - STR7(0)) * (STR8(0) - STR7(0)) + (CNTCDZ(1) - STR7(1)) * (STR8(1) - STR7(1))) * ((CNTCDZ(0) - STR8(0)) * (STR8(0) - STR7(0)) + (CNTCDZ(1) - STR8(1)) * (STR8(1) - STR7(1))) < 0.001 Then
                                                            ' CENTER takes the array stored from the arc,
                                                            ' replacing the three-slot array just declared.
                                                            Dim CENTER(2) As Double
                                                            CENTER = ARRPLINE(A, 4)
                                                            Dim RADIUS As Double = ARRPLINE(A, 5)
                                                            ' An object exactly at the centre has distance 0
                                                            ' here. The division below then yields NaN, the gap
                                                            ' becomes NaN, and NaN < 0.2 is False, so that
                                                            ' object is not taken.
                                                            Dim DLINCDZA As Double = Math.Sqrt((Math.Pow(CENTER(0) - CNTCDZ(0), 2)) + (Math.Pow(CENTER(1) - CNTCDZ(1), 2)))
                                                            Dim STRXL(2) As Double
                                                            ' STRXL is the point where the ray from the arc
                                                            ' centre through the object meets the circle. The
                                                            ' distance from the object to that point, stored
                                                            ' again in DLINCDZA, equals the gap between the
                                                            ' object's distance from the centre and the radius.
                                                            ' Example: centre (0,0), radius 10 and object (6,
                                                            ' 8.1) give a distance from the centre of 10.080 and
                                                            ' a gap of 0.080.
                                                            STRXL(0) = ((CNTCDZ(0) - CENTER(0)) * RADIUS / DLINCDZA) + CENTER(0)
                                                            STRXL(1) = ((CNTCDZ(1) - CENTER(1)) * RADIUS / DLINCDZA) + CENTER(1)
                                                            DLINCDZA = Math.Sqrt((Math.Pow(STRXL(0) - CNTCDZ(0), 2)) + (Math.Pow(STRXL(1) - CNTCDZ(1), 2)))

                                                            ' Objects within 0.2 of the arc's circle and inside
                                                            ' the chord band are taken. Unlike matches on
                                                            ' straight pieces, arc matches get no upward walk,
                                                            ' so they stay in the order they were found.
                                                            If DLINCDZA < 0.2 Then
                                                                Try
                                                                    DataGridView1.Rows.Add()

                                                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = ""
                                                                    DataGridView1.Rows(DataGridView1.RowCount - 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7

                                                                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 0)
                                                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = ""
                                                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ILINE
                                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                                                                    DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 7)
                                                                    DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                                                    DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                                    DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                                    DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 3)
                                                                    DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 5)
                                                                    DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 6)
                                                                    DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                                                                    DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                                                    DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                                                    DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                                                    DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                                                    DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 8)
                                                                    DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 9)
                                                                    DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 4)
                                                                    DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                                                    DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 11)
                                                                    DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                                                    Dim REPERNI As String = ""
                                                                    Dim COLODEZ As String = ""
                                                                    REPERNI = ARRMASSIV(I3, 10)
                                                                    REPERNI = REPERNI.Remove(0, REPERNI.IndexOf("#") + 1)
                                                                    If ARRMASSIV(I3, 10).Contains("#") = True Then
                                                                        COLODEZ = ARRMASSIV(I3, 10).Substring(0, ARRMASSIV(I3, 10).IndexOf("#"))
                                                                    Else
                                                                        COLODEZ = ""
                                                                    End If

                                                                    DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = REPERNI
                                                                    DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value

                                                                    DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = COLODEZ
                                                                    DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value

                                                                    DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = ""
                                                                    Try
                                                                        If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                                                            'ОБХОД ПО КОЛОДЦАМ И ЗАПИСЬ ПОВОРОТОВ
                                                                            Dim MASSIV9() As String = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {"^"})
                                                                            For z = 0 To MASSIV9.Length - 1
                                                                                Dim STR88() As String = MASSIV9(z).Split(New Char() {"*"})

                                                                                If ComboBox2.Items.Contains(STR88(0)) = False Then
                                                                                    ComboBox2.Items.Add(STR88(0))
                                                                                End If
                                                                            Next

                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                    Try
                                                                        If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                                                            ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)
                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                    For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                                                        row.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                                    Next
                                                                    ARRMASSIV(I3, 20) = "0"
                                                                    DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                                                    DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                                                    DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                                                    DataGridView1.Item(23, DataGridView1.RowCount - 1).Tag = A
                                                                Catch ex As Exception
                                                                End Try
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                                ' Universal-line rows use one straight segment from columns 12 and
                                ' 13, like cables. Unlike cables, they read their mode from
                                ' DataGridView2 and take the shared limit in offset mode.
                                If DataGridView2.Item(6, I1).Value = "Универсальная линия" Then
                                    ' Split always returns at least one element, so UNILINE exists
                                    ' even when column 17 has no '^'. A Nothing cell, though,
                                    ' makes ToString throw, and the Catch skips this row's
                                    ' matching.
                                    Try
                                        ' The mode is read from DataGridView2 column 17, the same
                                        ' text copied into DataGridView1 column 17 above.
                                        Dim REPERNIUN As String() = DataGridView2.Item(17, I1).Value.ToString.Split(New Char() {"^"})
                                        ' Only the first '^'-field is used in this branch. The
                                        ' second field, which the cable offset test compares with
                                        ' HK, plays no part here.
                                        Dim UNILINE As String = REPERNIUN(0)
                                        Dim OTREZKI_MOD As Integer = 0
                                        ' STR7 is the column 12 point and STR8 the column 13
                                        ' point. DLINA2 is measured from STR7, the same point the
                                        ' upward walk measures from.
                                        Dim STR7() As String = DataGridView1.Item(12, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {";"})
                                        Dim STR8() As String = DataGridView1.Item(13, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {";"})
                                        Dim DLINA As Double = Math.Sqrt((STR7(0) - STR8(0)) * (STR7(0) - STR8(0)) + (STR7(1) - STR8(1)) * (STR7(1) - STR8(1)))
                                        ' For universal lines, the first '^'-field of column 17
                                        ' picks the test. The two single-line values use the
                                        ' sum-of-distances test, and any other value uses the
                                        ' offset test against the shared limit.
                                        If UNILINE = "1. Одна линия (выноска)" Or UNILINE = "4. Одна линия (без выноски)" Then
                                            DLINA = Math.Sqrt((STR7(0) - STR8(0)) * (STR7(0) - STR8(0)) + (STR7(1) - STR8(1)) * (STR7(1) - STR8(1)))
                                            For I3 = 0 To NUMBER - 1
                                                If ARRMASSIV(I3, 20) = "1" Then
                                                    Dim DLINA1 As Double = Math.Sqrt((ARRMASSIV(I3, 1) - STR8(0)) * (ARRMASSIV(I3, 1) - STR8(0)) + (ARRMASSIV(I3, 2) - STR8(1)) * (ARRMASSIV(I3, 2) - STR8(1)))
                                                    Dim DLINA2 As Double = Math.Sqrt((STR7(0) - ARRMASSIV(I3, 1)) * (STR7(0) - ARRMASSIV(I3, 1)) + (STR7(1) - ARRMASSIV(I3, 2)) * (STR7(1) - ARRMASSIV(I3, 2)))
                                                    ' This is the same rounded sum test as for cables,
                                                    ' with STR7 as the start and STR8 as the end.
                                                    If Format(DLINA1 + DLINA2, "0.000") = Format(DLINA, "0.000") Then
                                                        Try
                                                            DataGridView1.Rows.Add()
                                                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = ""
                                                            DataGridView1.Rows(DataGridView1.RowCount - 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7
                                                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 0)
                                                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ILINE
                                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                                                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 7)
                                                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                            DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 3)
                                                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 5)
                                                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 6)
                                                            DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                                            DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                                            DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 8)
                                                            DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 9)
                                                            DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 4)
                                                            DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 11)
                                                            DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                                            Dim REPERNI As String = ""
                                                            Dim COLODEZ As String = ""
                                                            REPERNI = ARRMASSIV(I3, 10)
                                                            REPERNI = REPERNI.Remove(0, REPERNI.IndexOf("#") + 1)
                                                            If ARRMASSIV(I3, 10).Contains("#") = True Then
                                                                COLODEZ = ARRMASSIV(I3, 10).Substring(0, ARRMASSIV(I3, 10).IndexOf("#"))
                                                            Else
                                                                COLODEZ = ""
                                                            End If

                                                            DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = REPERNI
                                                            DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value

                                                            DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = COLODEZ
                                                            DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value

                                                            DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = ""
                                                            Try
                                                                If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                                                    'ОБХОД ПО КОЛОДЦАМ И ЗАПИСЬ ПОВОРОТОВ
                                                                    Dim MASSIV9() As String = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {"^"})
                                                                    For z = 0 To MASSIV9.Length - 1
                                                                        Dim STR88() As String = MASSIV9(z).Split(New Char() {"*"})

                                                                        If ComboBox2.Items.Contains(STR88(0)) = False Then
                                                                            ComboBox2.Items.Add(STR88(0))
                                                                        End If
                                                                    Next

                                                                End If
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                                                    ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)
                                                                End If
                                                            Catch ex As Exception
                                                            End Try
                                                            For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                                                row.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                            Next
                                                            ARRMASSIV(I3, 20) = "0"
                                                            DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            ' The walk uses STR7, the column 12 start, as its
                                                            ' origin, the same point DLINA2 is measured from.
                                                            DataGridView1.CurrentCell = DataGridView1.Item(3, DataGridView1.RowCount - 1)

                                                            For A = DataGridView1.RowCount - 2 To 0 Step -1
                                                                If DataGridView1.Item(6, A).Value <> "Трубный блок" And DataGridView1.Item(6, A).Value <> "Труба под дорогой" And DataGridView1.Item(6, A).Value <> "Труба с футляром" Then
                                                                    Exit For
                                                                End If
                                                                Dim STR77(2) As Double
                                                                Dim STR88() As String = DataGridView1.Item(12, A).Value.ToString.Split(New Char() {";"})
                                                                STR77(0) = STR88(0)
                                                                STR77(1) = STR88(1)
                                                                ' STR7 holds text, so each subtraction here converts
                                                                ' its parts to Double with the current culture, once
                                                                ' for every pipe row the walk checks.
                                                                Dim DLINA_OTREZ1 As Double = Math.Sqrt((STR7(0) - STR77(0)) * (STR7(0) - STR77(0)) + (STR7(1) - STR77(1)) * (STR7(1) - STR77(1)))
                                                                If DLINA2 < DLINA_OTREZ1 Then
                                                                    With DataGridView1
                                                                        Try
                                                                            Dim intCount As Integer = .Rows.Count
                                                                            Dim intPosition As Integer = .SelectedCells(0).OwningRow.Index
                                                                            Dim intDirection As Integer = 1
                                                                            If intPosition = 0 Then
                                                                                Exit Sub
                                                                            End If
                                                                            Dim colIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                                            Dim row As DataGridViewRow = .Rows(intPosition)
                                                                            .Rows.Remove(row)
                                                                            .Rows.Insert(intPosition - intDirection, row)
                                                                            .ClearSelection()
                                                                            .Rows(intPosition - intDirection).Cells(colIndex).Selected = True
                                                                            .CurrentCell = .Rows(intPosition - intDirection).Cells(colIndex)
                                                                        Catch
                                                                        End Try
                                                                    End With
                                                                End If
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                    End If
                                                End If
                                            Next
                                        Else
                                            ' The offset branch is taken for any first field other
                                            ' than the two single-line texts, including an empty
                                            ' one.
                                            DLINA = Math.Sqrt((STR7(0) - STR8(0)) * (STR7(0) - STR8(0)) + (STR7(1) - STR8(1)) * (STR7(1) - STR8(1)))
                                            For I3 = 0 To NUMBER - 1
                                                If ARRMASSIV(I3, 20) = "1" Then
                                                    Dim DLINA1 As Double = Math.Sqrt((ARRMASSIV(I3, 1) - STR8(0)) * (ARRMASSIV(I3, 1) - STR8(0)) + (ARRMASSIV(I3, 2) - STR8(1)) * (ARRMASSIV(I3, 2) - STR8(1)))
                                                    Dim DLINA2 As Double = Math.Sqrt((STR7(0) - ARRMASSIV(I3, 1)) * (STR7(0) - ARRMASSIV(I3, 1)) + (STR7(1) - ARRMASSIV(I3, 2)) * (STR7(1) - ARRMASSIV(I3, 2)))
                                                    Dim P As Double = (DLINA + DLINA1 + DLINA2) / 2
                                                    ' For an object on the line itself, the Heron
                                                    ' product can round below zero and make HK NaN.
                                                    ' Math.Round keeps NaN, and NaN <= limit is False,
                                                    ' so such an object fails the test below. The limit
                                                    ' masKABEL2024(1001, 13) is converted with CDbl for
                                                    ' every candidate. A value that cannot convert
                                                    ' throws, and the Catch at the end of this branch
                                                    ' ends matching for the row.
                                                    Dim HK As Double = (2 * Math.Sqrt(P * (P - DLINA) * (P - DLINA1) * (P - DLINA2))) / DLINA
                                                    ' In offset mode for universal lines, HK (found by
                                                    ' Heron's formula as in the cable offset test) minus
                                                    ' 0.001 is rounded to three decimals. It is
                                                    ' compared with half of masKABEL2024(1001, 13),
                                                    ' rounded the same way. Taking off 0.001 lets a
                                                    ' distance just over the limit pass: HK 0.5008
                                                    ' rounds to 0.500, the same as a halved value of
                                                    ' 0.5.
                                                    If Math.Round(HK - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(CDbl(Кабель_основная.masKABEL2024(1001, 13)) / 2, 3, MidpointRounding.AwayFromZero) And DLINA > DLINA1 And DLINA > DLINA2 Then
                                                        Try
                                                            DataGridView1.Rows.Add()
                                                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = ""
                                                            DataGridView1.Rows(DataGridView1.RowCount - 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7
                                                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 0)
                                                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ILINE
                                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                                                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                                                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 7)
                                                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                            DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 3)
                                                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 5)
                                                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 6)
                                                            DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                                            DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                                            DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 8)
                                                            DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 9)
                                                            DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 4)
                                                            DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 11)
                                                            DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                                            Dim REPERNI As String = ""
                                                            Dim COLODEZ As String = ""
                                                            REPERNI = ARRMASSIV(I3, 10)
                                                            REPERNI = REPERNI.Remove(0, REPERNI.IndexOf("#") + 1)
                                                            If ARRMASSIV(I3, 10).Contains("#") = True Then
                                                                COLODEZ = ARRMASSIV(I3, 10).Substring(0, ARRMASSIV(I3, 10).IndexOf("#"))
                                                            Else
                                                                COLODEZ = ""
                                                            End If

                                                            DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = REPERNI
                                                            DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value

                                                            DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = COLODEZ
                                                            DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value

                                                            DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = ""
                                                            Try
                                                                If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                                                    'ОБХОД ПО КОЛОДЦАМ И ЗАПИСЬ ПОВОРОТОВ
                                                                    Dim MASSIV9() As String = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {"^"})
                                                                    For z = 0 To MASSIV9.Length - 1
                                                                        Dim STR88() As String = MASSIV9(z).Split(New Char() {"*"})

                                                                        If ComboBox2.Items.Contains(STR88(0)) = False Then
                                                                            ComboBox2.Items.Add(STR88(0))
                                                                        End If
                                                                    Next

                                                                End If
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                                                    ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)
                                                                End If
                                                            Catch ex As Exception
                                                            End Try
                                                            For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                                                row.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                            Next
                                                            ARRMASSIV(I3, 20) = "0"
                                                            DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                                            DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                                            DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            DataGridView1.CurrentCell = DataGridView1.Item(3, DataGridView1.RowCount - 1)

                                                            For A = DataGridView1.RowCount - 2 To 0 Step -1
                                                                If DataGridView1.Item(6, A).Value <> "Трубный блок" And DataGridView1.Item(6, A).Value <> "Труба под дорогой" And DataGridView1.Item(6, A).Value <> "Труба с футляром" Then
                                                                    Exit For
                                                                End If
                                                                Dim STR77(2) As Double
                                                                Dim STR88() As String = DataGridView1.Item(12, A).Value.ToString.Split(New Char() {";"})
                                                                STR77(0) = STR88(0)
                                                                STR77(1) = STR88(1)
                                                                Dim DLINA_OTREZ1 As Double = Math.Sqrt((STR7(0) - STR77(0)) * (STR7(0) - STR77(0)) + (STR7(1) - STR77(1)) * (STR7(1) - STR77(1)))
                                                                If DLINA2 < DLINA_OTREZ1 Then
                                                                    With DataGridView1
                                                                        Try
                                                                            Dim intCount As Integer = .Rows.Count
                                                                            Dim intPosition As Integer = .SelectedCells(0).OwningRow.Index
                                                                            Dim intDirection As Integer = 1
                                                                            If intPosition = 0 Then
                                                                                Exit Sub
                                                                            End If
                                                                            Dim colIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                                            Dim row As DataGridViewRow = .Rows(intPosition)
                                                                            .Rows.Remove(row)
                                                                            .Rows.Insert(intPosition - intDirection, row)
                                                                            .ClearSelection()
                                                                            .Rows(intPosition - intDirection).Cells(colIndex).Selected = True
                                                                            .CurrentCell = .Rows(intPosition - intDirection).Cells(colIndex)
                                                                        Catch
                                                                        End Try
                                                                    End With
                                                                End If
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                    End If
                                                End If
                                            Next

                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If

                                'ЕСЛИ ЭТО МУЛЬТИЛИНИЯ
                                If DataGridView2.Item(6, I1).Value = "Кабельная мультилиния" Then
                                    ' Unlike a polyline, the multiline is not exploded, so nothing
                                    ' is added to or deleted from the drawing here. Its vertices
                                    ' come straight from Coordinates.
                                    Try
                                        ' As with polylines, the multiline is fetched by the
                                        ' handle in column 0.
                                        Dim PLINECAD As Object = Activdoc.HandleToObject(DataGridView1.Item(0, DataGridView1.RowCount - 1).Value)
                                        ' For a multiline, Coordinates returns every vertex as
                                        ' three doubles x, y, z in one flat array. Z is copied,
                                        ' but all distances use X and Y only.
                                        Dim P_LINE As Double() = PLINECAD.Coordinates
                                        ' P_UP is a Double, so the loop bound P_UP / 3 − 2 is a
                                        ' real number. One vertex gives 3 values and bound −1, so
                                        ' there are no segments. Two vertices give 6 values and
                                        ' bound 0, one segment.
                                        Dim P_UP As Double = PLINECAD.Coordinates.Length
                                        ' STR1 and STR2 are refilled for each segment, so the
                                        ' tests and the walk below always use the pair for the
                                        ' current K.
                                        Dim STR1(2) As Double
                                        Dim STR2(2) As Double
                                        ' This steps through consecutive vertex pairs, segment K
                                        ' running from vertex K to vertex K+1. Example: 4 vertices
                                        ' give 12 values, so K runs from 0 to 2 and covers 3
                                        ' segments.
                                        For K = 0 To P_UP / 3 - 2
                                            ' Vertex K starts at index 3K. Example: K = 1 takes
                                            ' STR1 from indices 3 to 5 and STR2 from indices 6 to
                                            ' 8.
                                            STR1(0) = P_LINE(K * 3)
                                            STR1(1) = P_LINE(K * 3 + 1)
                                            STR1(2) = P_LINE(K * 3 + 2)
                                            STR2(0) = P_LINE(K * 3 + 3)
                                            STR2(1) = P_LINE(K * 3 + 4)
                                            STR2(2) = P_LINE(K * 3 + 5)
                                            ' DO_OTREZ is the segment length in X and Y. For a
                                            ' zero-length segment, with two equal vertices, the
                                            ' sum test still matches an object on that point. The
                                            ' offset test takes nothing, because 0 > DLINA1 is
                                            ' never True.
                                            Dim DO_OTREZ As Double = Math.Sqrt((STR1(0) - STR2(0)) * (STR1(0) - STR2(0)) + (STR1(1) - STR2(1)) * (STR1(1) - STR2(1)))
                                            ' UGOL_CENTR is overwritten for each candidate, so no
                                            ' object's value carries over to the next.
                                            Dim UGOL_CENTR As Double = 0
                                            ' Every segment scans all objects still flagged "1".
                                            ' An object near the joint of two segments is attached
                                            ' to the first segment that matches it.
                                            For I3 = 0 To NUMBER - 1
                                                If ARRMASSIV(I3, 20) = "1" Then
                                                    ' Column 19 of the object row sets the test for that
                                                    ' object. A value of 0 means the sum-of-distances
                                                    ' test on this segment. Any other value is the limit
                                                    ' used for the object's offset from the segment line
                                                    ' in the comparison further down.
                                                    UGOL_CENTR = ARRMASSIV(I3, 19)
                                                    ' The comparison is with exactly 0 after conversion,
                                                    ' so even a value of 0.0001 selects the offset test,
                                                    ' with that tiny value as its limit.
                                                    If UGOL_CENTR = 0 Then
                                                        ' This is the sum-of-distances test on segment
                                                        ' STR1–STR2. DLINA2 is the distance from STR1, the
                                                        ' point the upward walk measures from.
                                                        Dim DLINA1 As Double = Math.Sqrt((ARRMASSIV(I3, 1) - STR2(0)) * (ARRMASSIV(I3, 1) - STR2(0)) + (ARRMASSIV(I3, 2) - STR2(1)) * (ARRMASSIV(I3, 2) - STR2(1)))
                                                        Dim DLINA2 As Double = Math.Sqrt((STR1(0) - ARRMASSIV(I3, 1)) * (STR1(0) - ARRMASSIV(I3, 1)) + (STR1(1) - ARRMASSIV(I3, 2)) * (STR1(1) - ARRMASSIV(I3, 2)))
                                                        ' This is the same rounded sum test as for straight
                                                        ' cables, on segment STR1–STR2 with DO_OTREZ as its
                                                        ' length.
                                                        If Format(DLINA1 + DLINA2, "0.000") = Format(DO_OTREZ, "0.000") Then
                                                            Try
                                                                DataGridView1.Rows.Add()
                                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = ""
                                                                DataGridView1.Rows(DataGridView1.RowCount - 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7
                                                                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 0)
                                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                                                DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ILINE
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 7)
                                                                DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                                DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                                DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 3)
                                                                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 5)
                                                                DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 6)
                                                                DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 8)
                                                                DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 9)
                                                                DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 4)
                                                                DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 11)
                                                                DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                                                Dim REPERNI As String = ""
                                                                Dim COLODEZ As String = ""
                                                                REPERNI = ARRMASSIV(I3, 10)
                                                                REPERNI = REPERNI.Remove(0, REPERNI.IndexOf("#") + 1)
                                                                If ARRMASSIV(I3, 10).Contains("#") = True Then
                                                                    COLODEZ = ARRMASSIV(I3, 10).Substring(0, ARRMASSIV(I3, 10).IndexOf("#"))
                                                                Else
                                                                    COLODEZ = ""
                                                                End If

                                                                DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = REPERNI
                                                                DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value

                                                                DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = COLODEZ
                                                                DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value

                                                                DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = ""
                                                                Try
                                                                    If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                                                        'ОБХОД ПО КОЛОДЦАМ И ЗАПИСЬ ПОВОРОТОВ
                                                                        Dim MASSIV9() As String = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {"^"})
                                                                        For z = 0 To MASSIV9.Length - 1
                                                                            Dim STR88() As String = MASSIV9(z).Split(New Char() {"*"})

                                                                            If ComboBox2.Items.Contains(STR88(0)) = False Then
                                                                                ComboBox2.Items.Add(STR88(0))
                                                                            End If
                                                                        Next

                                                                    End If
                                                                Catch ex As Exception
                                                                End Try
                                                                Try
                                                                    If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                                                        ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)
                                                                    End If
                                                                Catch ex As Exception
                                                                End Try
                                                                For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                                                    row.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                                Next
                                                                ARRMASSIV(I3, 20) = "0"
                                                                DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                DataGridView1.CurrentCell = DataGridView1.Item(3, DataGridView1.RowCount - 1)
                                                                ' This walk has no OTREZKI_MOD limit, unlike the
                                                                ' polyline one. A new row can therefore move past
                                                                ' pipe rows matched on earlier segments of the same
                                                                ' multiline.
                                                                For B = DataGridView1.RowCount - 2 To 0 Step -1
                                                                    If DataGridView1.Item(6, B).Value <> "Трубный блок" And DataGridView1.Item(6, B).Value <> "Труба под дорогой" And DataGridView1.Item(6, B).Value <> "Труба с футляром" Then
                                                                        Exit For
                                                                    End If
                                                                    Dim STR777(2) As Double
                                                                    Dim STRB() As String = DataGridView1.Item(12, B).Value.ToString.Split(New Char() {";"})
                                                                    STR777(0) = STRB(0)
                                                                    STR777(1) = STRB(1)
                                                                    Dim DLINA_OTREZ1 As Double = Math.Sqrt((STR1(0) - STR777(0)) * (STR1(0) - STR777(0)) + (STR1(1) - STR777(1)) * (STR1(1) - STR777(1)))
                                                                    If DLINA2 < DLINA_OTREZ1 Then
                                                                        With DataGridView1
                                                                            Try
                                                                                Dim intCount As Integer = .Rows.Count
                                                                                Dim intPosition As Integer = .SelectedCells(0).OwningRow.Index
                                                                                Dim intDirection As Integer = 1
                                                                                If intPosition = 0 Then
                                                                                    Exit Sub
                                                                                End If
                                                                                Dim colIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                                                Dim row As DataGridViewRow = .Rows(intPosition)
                                                                                .Rows.Remove(row)
                                                                                .Rows.Insert(intPosition - intDirection, row)
                                                                                .ClearSelection()
                                                                                .Rows(intPosition - intDirection).Cells(colIndex).Selected = True
                                                                                .CurrentCell = .Rows(intPosition - intDirection).Cells(colIndex)
                                                                            Catch
                                                                            End Try
                                                                        End With
                                                                    End If
                                                                Next

                                                            Catch ex As Exception
                                                            End Try
                                                        End If
                                                    Else
                                                        ' DLINA1 is measured to the segment end STR2 and
                                                        ' DLINA2 from its start STR1, as in the
                                                        ' sum-of-distances branch.
                                                        Dim DLINA1 As Double = Math.Sqrt((ARRMASSIV(I3, 1) - STR2(0)) * (ARRMASSIV(I3, 1) - STR2(0)) + (ARRMASSIV(I3, 2) - STR2(1)) * (ARRMASSIV(I3, 2) - STR2(1)))
                                                        Dim DLINA2 As Double = Math.Sqrt((STR1(0) - ARRMASSIV(I3, 1)) * (STR1(0) - ARRMASSIV(I3, 1)) + (STR1(1) - ARRMASSIV(I3, 2)) * (STR1(1) - ARRMASSIV(I3, 2)))
                                                        Dim P As Double = (DO_OTREZ + DLINA1 + DLINA2) / 2
                                                        ' HK is found by Heron's formula, as for cables. A
                                                        ' NaN HK for an object on the line fails the <=
                                                        ' comparison below, as in the universal-line test.
                                                        Dim HK As Double = 2 * Math.Sqrt(P * (P - DO_OTREZ) * (P - DLINA1) * (P - DLINA2)) / DO_OTREZ
                                                        ' This is the same limit check as in the
                                                        ' universal-line branch, with the object's own
                                                        ' column 19 value in place of the shared limit. The
                                                        ' object must also be nearer to each end than the
                                                        ' segment is long.
                                                        If Math.Round(HK - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(UGOL_CENTR, 3, MidpointRounding.AwayFromZero) And DO_OTREZ > DLINA1 And DO_OTREZ > DLINA2 Then
                                                            Try
                                                                DataGridView1.Rows.Add()
                                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = ""
                                                                DataGridView1.Rows(DataGridView1.RowCount - 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7
                                                                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 0)
                                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                                                DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ILINE
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 7)
                                                                DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                                DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                                DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 3)
                                                                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 5)
                                                                DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 6)
                                                                DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                                                DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 8)
                                                                DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 9)
                                                                DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 4)
                                                                DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = ARRMASSIV(I3, 11)
                                                                DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                                                Dim REPERNI As String = ""
                                                                Dim COLODEZ As String = ""
                                                                REPERNI = ARRMASSIV(I3, 10)
                                                                REPERNI = REPERNI.Remove(0, REPERNI.IndexOf("#") + 1)
                                                                If ARRMASSIV(I3, 10).Contains("#") = True Then
                                                                    COLODEZ = ARRMASSIV(I3, 10).Substring(0, ARRMASSIV(I3, 10).IndexOf("#"))
                                                                Else
                                                                    COLODEZ = ""
                                                                End If

                                                                DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = REPERNI
                                                                DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value

                                                                DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = COLODEZ
                                                                DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value

                                                                DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = ""
                                                                Try
                                                                    If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                                                        'ОБХОД ПО КОЛОДЦАМ И ЗАПИСЬ ПОВОРОТОВ
                                                                        Dim MASSIV9() As String = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split(New Char() {"^"})
                                                                        For z = 0 To MASSIV9.Length - 1
                                                                            Dim STR88() As String = MASSIV9(z).Split(New Char() {"*"})

                                                                            If ComboBox2.Items.Contains(STR88(0)) = False Then
                                                                                ComboBox2.Items.Add(STR88(0))
                                                                            End If
                                                                        Next

                                                                    End If
                                                                Catch ex As Exception
                                                                End Try
                                                                Try
                                                                    If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                                                        ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)
                                                                    End If
                                                                Catch ex As Exception
                                                                End Try
                                                                For Each row In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                                                    row.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                                Next
                                                                ARRMASSIV(I3, 20) = "0"
                                                                DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                                                DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                                                DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                DataGridView1.CurrentCell = DataGridView1.Item(3, DataGridView1.RowCount - 1)

                                                                For B = DataGridView1.RowCount - 2 To 0 Step -1
                                                                    If DataGridView1.Item(6, B).Value <> "Трубный блок" And DataGridView1.Item(6, B).Value <> "Труба под дорогой" And DataGridView1.Item(6, B).Value <> "Труба с футляром" Then
                                                                        Exit For
                                                                    End If
                                                                    Dim STR77(2) As Double
                                                                    Dim STRD() As String = DataGridView1.Item(12, B).Value.ToString.Split(New Char() {";"})
                                                                    STR77(0) = STRD(0)
                                                                    STR77(1) = STRD(1)
                                                                    ' Distances here start at STR1, the current
                                                                    ' segment's start, so pipe rows matched on earlier
                                                                    ' segments are also ranked by their distance from
                                                                    ' this segment's start.
                                                                    Dim DLINA_OTREZ1 As Double = Math.Sqrt((STR1(0) - STR77(0)) * (STR1(0) - STR77(0)) + (STR1(1) - STR77(1)) * (STR1(1) - STR77(1)))
                                                                    If DLINA2 < DLINA_OTREZ1 Then
                                                                        With DataGridView1
                                                                            Try
                                                                                Dim intCount As Integer = .Rows.Count
                                                                                Dim intPosition As Integer = .SelectedCells(0).OwningRow.Index
                                                                                Dim intDirection As Integer = 1
                                                                                If intPosition = 0 Then
                                                                                    Exit Sub
                                                                                End If
                                                                                Dim colIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                                                Dim row As DataGridViewRow = .Rows(intPosition)
                                                                                .Rows.Remove(row)
                                                                                .Rows.Insert(intPosition - intDirection, row)
                                                                                .ClearSelection()
                                                                                .Rows(intPosition - intDirection).Cells(colIndex).Selected = True
                                                                                .CurrentCell = .Rows(intPosition - intDirection).Cells(colIndex)
                                                                            Catch
                                                                            End Try
                                                                        End With
                                                                    End If
                                                                Next

                                                            Catch ex As Exception
                                                            End Try
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                        Try
                            ' Objects still flagged "1" after every cable of this layer go to
                            ' DataGridView4. That grid is cleared only at the start, so it gathers
                            ' the leftovers of all layers. Column 10 is copied there whole rather
                            ' than split.
                            For I5 = 0 To NUMBER - 1
                                ' The flags read here are those left after every route row of the
                                ' layer has claimed its objects.
                                If ARRMASSIV(I5, 20) = "1" Then
                                    ' Each leftover steps the bar once more, so in the drawing
                                    ' branch the bar counts matched references plus leftovers and
                                    ' stops at Maximum. Example: 40 references selected, 30 with
                                    ' matching names and 5 leftovers bring the bar to 35 of 40
                                    ' before the final fill.
                                    ToolStripProgressBar1.PerformStep()
                                    ' DataGridView4 rows get values only. Unlike DataGridView1
                                    ' rows, they get no tooltips, read-only cells or header menu.
                                    DataGridView4.Rows.Add()
                                    DataGridView4.Item(0, DataGridView4.RowCount - 1).Value = ARRMASSIV(I5, 0)

                                    DataGridView4.Item(4, DataGridView4.RowCount - 1).Value = ARRMASSIV(I5, 7)

                                    DataGridView4.Item(6, DataGridView4.RowCount - 1).Value = ARRMASSIV(I5, 3)
                                    DataGridView4.Item(8, DataGridView4.RowCount - 1).Value = ARRMASSIV(I5, 5)
                                    DataGridView4.Item(9, DataGridView4.RowCount - 1).Value = ARRMASSIV(I5, 6)
                                    DataGridView4.Item(12, DataGridView4.RowCount - 1).Value = ARRMASSIV(I5, 8)
                                    DataGridView4.Item(13, DataGridView4.RowCount - 1).Value = ARRMASSIV(I5, 9)
                                    DataGridView4.Item(14, DataGridView4.RowCount - 1).Value = ARRMASSIV(I5, 4)
                                    DataGridView4.Item(17, DataGridView4.RowCount - 1).Value = ARRMASSIV(I5, 11)
                                    ' Ten columns are filled: 0, 4, 6, 8, 9, 12, 13, 14, 17 and
                                    ' 18. They take the same ARRMASSIV columns as matched rows,
                                    ' except that column 18 takes column 10 unsplit.
                                    DataGridView4.Item(18, DataGridView4.RowCount - 1).Value = ARRMASSIV(I5, 10)
                                    ' Leftover rows get the same light cyan as matched object
                                    ' rows.
                                    For Each row In DataGridView4.Rows(DataGridView4.RowCount - 1).Cells
                                        row.Style.BackColor = Color.FromArgb(192, 255, 255)
                                    Next
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                End If
            Next
        Catch ex As Exception
            ' The message is system-modal and shows only the exception text. It does not name the
            ' layer being loaded.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            ' This jump skips the width freezing, so the twelve columns keep the AllCells sizing
            ' set at the start. DataGridView4 is also not made visible by this run.
            GoTo 10
        End Try

        Try
            ' WIDTH is reused for each column in turn. One Try covers all twelve columns, so a
            ' failure at one leaves it and every column after it on AllCells.
            Dim WIDTH As Integer = 0
            ' Each width is read before AutoSizeMode goes to None and written back afterwards, so
            ' each column keeps the size measured from the loaded rows. With AllCells left on,
            ' every later cell change would make the grid measure all rows of that column again.
            WIDTH = DataGridView1.Columns(2).Width
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(2).Width = WIDTH

            WIDTH = DataGridView1.Columns(3).Width
            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(3).Width = WIDTH

            WIDTH = DataGridView1.Columns(4).Width
            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(4).Width = WIDTH

            WIDTH = DataGridView1.Columns(6).Width
            DataGridView1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(6).Width = WIDTH

            WIDTH = DataGridView1.Columns(8).Width
            DataGridView1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(8).Width = WIDTH

            WIDTH = DataGridView1.Columns(9).Width
            DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(9).Width = WIDTH

            WIDTH = DataGridView1.Columns(10).Width
            DataGridView1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(10).Width = WIDTH

            WIDTH = DataGridView1.Columns(11).Width
            DataGridView1.Columns(11).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(11).Width = WIDTH

            WIDTH = DataGridView1.Columns(12).Width
            DataGridView1.Columns(12).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(12).Width = WIDTH

            WIDTH = DataGridView1.Columns(13).Width
            DataGridView1.Columns(13).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(13).Width = WIDTH

            WIDTH = DataGridView1.Columns(14).Width
            DataGridView1.Columns(14).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(14).Width = WIDTH

            WIDTH = DataGridView1.Columns(15).Width
            DataGridView1.Columns(15).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(15).Width = WIDTH
        Catch ex As Exception
        End Try
        ' The grid hidden at the start is shown again only now, after all rows are in and the
        ' widths are fixed.
        DataGridView1.Visible = True
        ' DataGridView4 is made visible only here. Label 10 shows DataGridView1 alone.
        DataGridView4.Visible = True
        ' Making the first row current scrolls the grid back to the top, and clearing the current
        ' cell afterwards leaves nothing selected.
        If DataGridView1.RowCount <> 0 Then
            DataGridView1.CurrentCell = DataGridView1.Item(3, 0)
            DataGridView1.CurrentCell = Nothing
        End If
        ' PerformStep stops at Maximum, so these steps and the assignment below only show the bar
        ' as full before the message appears.
        For i As Integer = 0 To 2000
            ToolStripProgressBar1.PerformStep()
        Next i
        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
        ' Update paints the grid's invalid areas at once, so the grid appears filled before the
        ' modal message box blocks.
        DataGridView1.Update()
        ' The current cell is cleared again. This also covers an empty grid, for which the block
        ' above did not run.
        DataGridView1.CurrentCell = Nothing
        ' DLINA() and the cleanup at label 10 run only after the user closes this system-modal
        ' message.
        MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        ' The window caption takes the document name only after a successful load. Early exits
        ' leave the caption as it was.
        Me.Text = "Редактор трассы для файла: " + Activdoc.Name
        ' DLINA() runs only on the path that reaches the end. Every jump to label 10 skips it,
        ' along with the success message.
        DLINA()
10:
        ' Label 10 is reached on normal completion and from each GoTo 10. It shows DataGridView1
        ' even when the load stopped before the grid was hidden.
        DataGridView1.Visible = True
        ' Hiding the bar and zeroing its value leave it ready for the next run, which shows it
        ' again only in the drawing branch.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        koff = 0
    End Sub

End Class

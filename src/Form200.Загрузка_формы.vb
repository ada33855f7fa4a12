' Prepares Form200 each time it loads, with each step in its own Try so that a failure in one step
' still lets the later steps run. Only the table-fill step reports its error to the user. The
' steps set the colour scheme chosen by Первоначальная.STILLEPRPO, refill three tables of the
' shared Database1DataSet1, and pick the template folder into put. They then tune several grids,
' list in ComboBox100 the projects that have supports, hide some toolbar buttons, and size and
' place the window. Order matters in one place: Опора is refilled before the project list reads
' it. koff is 1 for the whole handler and is set back to 0 at the end.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form




    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any event raised by the property assignments below runs while koff is 1, so a handler
        ' that reads it can tell that loading is under way.
        koff = 1
        Try
            ' Only the value 1 changes any colours. It gives a dark palette: ARGB 64,64,64 for
            ' backgrounds and 224,224,224 for buttons and menus. Any other value keeps the colours
            ' set in the designer.
            If Первоначальная.STILLEPRPO = 0 Then

            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
                TabPage2.BackColor = Color.FromArgb(64, 64, 64)
                TabPage31.BackColor = Color.FromArgb(64, 64, 64)
                TabPage5.BackColor = Color.FromArgb(64, 64, 64)
                TabPage6.BackColor = Color.FromArgb(64, 64, 64)
                TabPage33.BackColor = Color.FromArgb(64, 64, 64)
                TabPage3.BackColor = Color.FromArgb(64, 64, 64)
                TabPage29.BackColor = Color.FromArgb(64, 64, 64)
                TabPage30.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip14.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip3.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox7.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox10.BackColor = Color.FromArgb(64, 64, 64)
                ' A DataGridView shows this column-header colour only when its
                ' EnableHeadersVisualStyles is False. Otherwise the system visual style draws the
                ' headers.
                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView40.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView60.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView400.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                TextBox14.BackColor = Color.FromArgb(64, 64, 64)
                TextBox22.BackColor = Color.FromArgb(64, 64, 64)
                TextBox220.BackColor = Color.FromArgb(64, 64, 64)
                TextBox7.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton17.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton10.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton11.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton31.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton44.BackColor = Color.FromArgb(224, 224, 224)
                Button25.BackColor = Color.FromArgb(64, 64, 64)
                Button26.BackColor = Color.FromArgb(64, 64, 64)
                Button27.BackColor = Color.FromArgb(64, 64, 64)
                Button28.BackColor = Color.FromArgb(64, 64, 64)
                Button29.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip14.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer5.Panel1.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer5.Panel2.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripTextBox4.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView5.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView500.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                ' The selection colour is set to the same grey as the row headers, so selecting a
                ' row does not highlight its header cell.
                DataGridView500.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView500.RowHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(64, 64, 64)
                GroupBox8.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton13.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton12.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton14.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton15.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton16.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton64.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton40.BackColor = Color.FromArgb(224, 224, 224)
                ToolStrip4.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip16.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem51.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem52.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip100.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem17.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem21.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem44.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem45.BackColor = Color.FromArgb(64, 64, 64)
                ContextMenuStrip10.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip11.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem29.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem46.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem47.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem48.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem49.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem50.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem53.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem54.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem55.BackColor = Color.FromArgb(64, 64, 64)
                ContextMenuStrip18.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip19.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip90.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip9.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip180.BackColor = Color.FromArgb(224, 224, 224)
                ToolStrip16.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView330.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton66.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton67.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton68.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton69.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton70.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton71.BackColor = Color.FromArgb(224, 224, 224)
                GroupBox12.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip10.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip15.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView10K.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView100K.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView30.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton53.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton52.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton60.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton61.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton63.BackColor = Color.FromArgb(224, 224, 224)
                ' These two split containers and TabPage32 are set back to the standard control
                ' colour even in the dark scheme, so they stay light.
                SplitContainer14.Panel1.BackColor = SystemColors.Control
                SplitContainer14.Panel2.BackColor = SystemColors.Control
                TabPage32.BackColor = SystemColors.Control
                SplitContainer15.Panel1.BackColor = SystemColors.Control
                SplitContainer15.Panel2.BackColor = SystemColors.Control
            End If

            If Первоначальная.STILLEPRPO = 2 Then

            End If
        Catch ex As Exception

        End Try



        ' Each Fill reloads its table from the database into the shared data set, in the order
        ' Опора, Каталог, Каталог_для_КЛ. If one Fill throws, the message is shown and the Fills
        ' after it in this block are skipped.
        Try
            Совместная_работа_ZENTATIX.ОпораTableAdapter1.Fill(Совместная_работа_ZENTATIX.Database1DataSet1.Опора)
            Совместная_работа_ZENTATIX.КаталогTableAdapter1.Fill(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог)
            Совместная_работа_ZENTATIX.Каталог_для_КЛTableAdapter1.Fill(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ)
        Catch ex As Exception
            MessageBox.Show(ex.Message)


        End Try



        Try
            ' The string "0" means "use the default". put then becomes the Файлы folder under the
            ' startup path. Any other value is used only if that directory exists, with a trailing
            ' backslash added. A missing directory falls back to the same default folder.
            If Первоначальная.SHABLON = "0" Then
                put = Application.StartupPath & "\Файлы\"
            Else
                If System.IO.Directory.Exists(Первоначальная.SHABLON) = True Then
                    put = Первоначальная.SHABLON & "\"

                Else
                    put = Application.StartupPath & "\Файлы\"

                End If
            End If
        Catch ex As Exception

        End Try

        Try
            ' Only these seven grids are passed to SetDoubleBuffered. DataGridView6 and the other
            ' grids on the form keep their default settings.
            SetDoubleBuffered(DataGridView2)
            SetDoubleBuffered(DataGridView3)
            SetDoubleBuffered(DataGridView4)
            SetDoubleBuffered(DataGridView5)
            SetDoubleBuffered(DataGridView500)
            SetDoubleBuffered(DataGridView330)
            SetDoubleBuffered(DataGridView10K)
        Catch ex As Exception

        End Try

        Try
            ' Columns are addressed by position, so reordering columns in the designer changes
            ' which columns this affects. A grid with too few columns throws, and the lines after
            ' it in this block are skipped. Setting NullValue to Nothing makes a null cell show
            ' nothing instead of the column's default placeholder.
            DataGridView5.Columns(8).DefaultCellStyle.NullValue = Nothing
            DataGridView5.Columns(11).DefaultCellStyle.NullValue = Nothing
            DataGridView500.Columns(8).DefaultCellStyle.NullValue = Nothing
            DataGridView500.Columns(11).DefaultCellStyle.NullValue = Nothing
            DataGridView500.Columns(12).DefaultCellStyle.NullValue = Nothing
            DataGridView2.Columns(3).DefaultCellStyle.NullValue = Nothing
            DataGridView2.Columns(4).DefaultCellStyle.NullValue = Nothing
            DataGridView4.Columns(5).DefaultCellStyle.NullValue = Nothing
            DataGridView10K.Columns(3).DefaultCellStyle.NullValue = Nothing
        Catch ex As Exception

        End Try

        Try




            ' The list is cleared first, so loading the form again rebuilds it instead of adding
            ' duplicate entries.
            ComboBox100.Items.Clear()

            ' Default input values are put into these controls on every load, replacing whatever
            ' they held before.
            ComboBox103.Text = "Средняя"
            TextBox104.Text = "3"
            TextBox105.Text = "1"

            Try
                Dim m As Integer
                Dim jk(3) As Integer
                ' Проект is read as it stands in the shared data set, while Опора was refilled
                ' above. A project is listed only if at least one support row has the project's
                ' column-1 value in column 11. Example: projects A and B, with supports marked A,
                ' A and null, gives one entry, A. The inner loop stops at the first match, so a
                ' project is added once. However, two Проект rows with the same name would each be
                ' added.
                For I = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows.Count - 1

                    m = 0
                    For j = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows.Count - 1

                        ' The comparison is between untyped cell values; a support without a
                        ' project (null column 11) is passed over.
                        If Not IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(j).Item(11)) AndAlso Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(I).Item(1) = Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(j).Item(11) Then

                            ' m is reset to 0 for each project and becomes 1 only when a matching
                            ' support is found.
                            m = 1
                            Exit For
                        End If
                    Next
                    If m = 1 Then
                        ' If the untyped comparison throws, the inner Catch ends the listing.
                        ' Projects before the failing row stay in the list.
                        ComboBox100.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(I).Item(1))
                    End If
                Next
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        Try
            ' Rows.Clear throws on a grid bound to a data source. In that case the Catch skips the
            ' rest of this block, which leaves DataGridView6 unchanged if DataGridView2 fails.
            DataGridView2.Rows.Clear()
            DataGridView6.Rows.Clear()

        Catch ex As Exception

        End Try

        Try

            ' These buttons were coloured above but are hidden here. The colours take effect only
            ' when other code shows the buttons again.
            ToolStripButton31.Visible = False
            ToolStripButton17.Visible = False
            ToolStripButton10.Visible = False
            ToolStripButton11.Visible = False

            ToolStripSeparator7.Visible = False
            ToolStripSeparator4.Visible = False
            ToolStripSeparator13.Visible = False
            ToolStripSeparator26.Visible = False

            ToolStripButton44.Visible = False
        Catch ex As Exception

        End Try


        Try
            ' The value comes from the default instance of Form1 and is converted to text.
            TextBox106.Text = Form1.KOFzapasa
        Catch ex As Exception

        End Try


        Try

            ' The form is set to Normal first, because bounds set on a maximized window apply only
            ' to its restored size.
            Me.WindowState = FormWindowState.Normal

            ' The form is placed across the bottom of the primary screen's working area at full
            ' width. Example: with a 1920×1040 working area, Height 660 gives Top 380 and Left 0.
            Me.Height = 660
            Me.Width = Screen.PrimaryScreen.WorkingArea.Width
            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
            Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width

            Me.BringToFront()
            ' Flags &H3 keep the current size and position while making the window topmost.
            ' Clearing TopMost right after leaves the form in front of other windows without
            ' staying on top of them.
            SetWindowPos(Me.Handle, HWND_TOPMOST, 0, 0, 0, 0, &H3)
            Me.TopMost = False
            Me.Update()


        Catch ex As Exception

        End Try

        Try
            ' The second panel starts collapsed. The header text is set in code and replaces the
            ' designer's text for column 3.
            SplitContainer14.Panel2Collapsed = True
            DataGridView30.Columns(3).HeaderText = "Sрасч, м²"

        Catch ex As Exception

        End Try


        ' This runs after every Try block, so koff returns to 0 even when some steps failed.
        koff = 0
    End Sub
End Class

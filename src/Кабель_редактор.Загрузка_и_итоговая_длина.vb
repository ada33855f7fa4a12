' Sets up the cable editor form's appearance and starting view on load, and totals the lengths of
' the checked, visible rows of DataGridView1 into the ToolStripLabel100 text. Load copies
' progIDstr from Кабель_основная and may apply a dark color scheme when Первоначальная.STILLEPRPO
' is 1. It then turns on double buffering for the four grids through
' Кабель_Расчет.SetDoubleBuffered, fires ToolStripButton21 and resets ComboBox3 and the split
' panels. DLINA reads columns 1, 6, 8, 9, 15 and 18 of DataGridView1 together with ComboBox2 and
' CheckBox5, so its label shows the grid only as of the last call. Every handler swallows
' exceptions, so a failure silently skips the rest of that Try block.
Imports System.Data.SqlServerCe
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Value 64, used below as each of the red, green and blue channels of the dark scheme, giving
    ''' Color.FromArgb(64, 64, 64).
    ''' </summary>
    Private Const SWP_SHOWWINDOW As Integer = &H40
    ''' <summary>
    ''' Raw user32 SendMessage with all-integer parameters; Load calls it once to send a message
    ''' straight to the native progress bar window.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' Controls are declared WithEvents so Handles clauses can bind to them; Load restyles most of
    ''' them.
    ''' </summary>
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip8 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip10 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripLabel100 As System.Windows.Forms.ToolStripLabel

    ''' <summary>
    ''' Opens the split button's drop-down as soon as the pointer enters, so the menu appears on
    ''' hover rather than on click; any exception is ignored.
    ''' </summary>
    Private Sub ToolStripSplitButton1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.MouseEnter
        Try
            ToolStripSplitButton1.ShowDropDown()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same hover-to-open behavior for ToolStripButton12.
    ''' </summary>
    Private Sub ToolStripButton12_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton12.MouseEnter
        Try
            ToolStripButton12.ShowDropDown()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs its steps as three independent Try blocks, so a failure in styling does not stop double
    ''' buffering or the initial view setup.
    ''' </summary>
    Private Sub Кабель_редактор_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' progIDstr is copied before anything else, so anything triggered later in Load already
        ' has it.
        progIDstr = Кабель_основная.progIDstr
        ' Cleared so no stale total shows until DLINA writes one.
        ToolStripLabel100.Text = ""


        ' The whole dark scheme sits in one Try: if any control or column reference throws, the
        ' remaining assignments are skipped and the form stays partly styled.
        Try
            ' Only the value 1 switches on the dark scheme; any other value keeps the existing
            ' colors.
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ToolStrip1.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ToolStrip2.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)   'КомандыГрупп
                ToolStrip3.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                GroupBox1.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                GroupBox2.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                GroupBox3.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)

                ToolStripButton14.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ToolStripButton16.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ToolStripButton18.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW) 'Настрока вида

                ' Headers go gray while selected cells and row headers use the same (64, 64, 64)
                ' shade as the panels.
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
                DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.Gray
                DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                DataGridView1.DefaultCellStyle.SelectionBackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                DataGridView1.RowsDefaultCellStyle.SelectionBackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW) 'ГридВиев

                SplitContainer1.Panel1.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                SplitContainer1.Panel2.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW) 'Сплитеры1

                SplitContainer2.Panel1.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                SplitContainer2.Panel2.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW) 'Сплитеры2

                SplitContainer3.Panel1.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                SplitContainer3.Panel2.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW) 'Сплитеры3

                Panel1.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                Panel2.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                Panel3.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW) 'Панели

                '_____________________КнопкиНижние______________________________
                ToolStripButton3.BackColor = Color.FromArgb(224, 224, 224)
                ' Bottom toolbar buttons get a light (224, 224, 224) gray, except
                ' ToolStripButton5, which gets Color.Gray.
                ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton5.BackColor = Color.Gray
                ToolStripButton6.BackColor = Color.FromArgb(224, 224, 224)


                ToolStripMenuItem18.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem20.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem22.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem24.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem26.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem28.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem30.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem32.BackColor = Color.FromArgb(224, 224, 224) 'ТолБарКнопки

                ' Sends message &H410 with wParam 3 directly to the native control behind
                ' ToolStripProgressBar1; reading Handle creates that native window if it does not
                ' exist yet.
                SendMessage(ToolStripProgressBar1.ProgressBar.Handle, &H410, 3, 0)
                '_____________________КтаМеню______________________________
                ToolStripMenuItem16.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ToolStripMenuItem17.BackColor = SystemColors.Control
                ToolStripMenuItem8.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ToolStripMenuItem34.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ContextMenuStrip2.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem3.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ContextMenuStrip3.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem4.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ContextMenuStrip4.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem5.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ToolStripMenuItem14.BackColor = Color.Gray
                ToolStripMenuItem6.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ContextMenuStrip8.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem35.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ToolStripMenuItem1.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ContextMenuStrip10.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem2.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ToolStripMenuItem12.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                ToolStripMenuItem13.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)


                Label5.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                Button1.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)

                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
                ' Indexes 0, 1 and 4 assume DataGridView3 already has at least five columns when
                ' Load runs; otherwise this throws and the DataGridView4 styling below is skipped.
                DataGridView3.Columns(0).DefaultCellStyle.BackColor = Color.Gray
                DataGridView3.Columns(1).DefaultCellStyle.BackColor = Color.Gray
                DataGridView3.Columns(4).DefaultCellStyle.BackColor = Color.Gray
                DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
                DataGridView4.RowHeadersDefaultCellStyle.BackColor = Color.Gray
                DataGridView4.RowHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                DataGridView4.DefaultCellStyle.SelectionBackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                DataGridView4.RowsDefaultCellStyle.SelectionBackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)

            End If
        Catch ex As Exception

        End Try


        ' Kept in its own Try, so it still runs when the styling block above fails.
        Try
            Кабель_Расчет.SetDoubleBuffered(DataGridView1)
            Кабель_Расчет.SetDoubleBuffered(DataGridView2)
            Кабель_Расчет.SetDoubleBuffered(DataGridView3)
            Кабель_Расчет.SetDoubleBuffered(DataGridView4)
        Catch ex As Exception

        End Try


        Try
            ' PerformClick runs ToolStripButton21's Click handlers synchronously, before the combo
            ' box and panels are reset.
            ToolStripButton21.PerformClick()
            ' Selecting index 0 throws if ComboBox3 has no items; the two collapses below would
            ' then be skipped too, because they share this Try.
            ComboBox3.SelectedIndex = 0
            ' Hides the second panel of both split containers, so the form opens with only their
            ' first panes showing.
            SplitContainer2.Panel2Collapsed = True
            SplitContainer3.Panel2Collapsed = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Closes Кабель_редактор10 whenever this form starts closing; the exception is swallowed so
    ''' the handler returns normally and this form's close goes on.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Кабель_редактор10.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Recomputes the length total shown in ToolStripLabel100 from DataGridView1, then sets whether
    ''' column 15 is visible. The label is written only after every row has been summed, so an
    ''' uncaught parse error leaves the old text in place.
    ''' </summary>
    Sub DLINA()
        Try
            ' my totals rows whose column 6 names one of the six cable kinds; my2 totals every
            ' other counted row and is never added into my.
            Dim my As Double = 0
            Dim my2 As Double = 0
            ' The literal "!Все" means no per-name filtering: each row's own column 9 or 8 length
            ' is used.
            If ComboBox2.Text = "!Все" Then
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' A row counts only when its column 1 value equals True and the row is
                    ' visible, so unchecked or filtered-out rows add nothing.
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        If DataGridView1.Item(6, i).Value = "Кабельная линия" Or DataGridView1.Item(6, i).Value = "Закрытый переход" Or DataGridView1.Item(6, i).Value = "Муфта" Or DataGridView1.Item(6, i).Value = "Кабельная полилиния" Or DataGridView1.Item(6, i).Value = "Кабельная мультилиния" Or DataGridView1.Item(6, i).Value = "Универсальная линия" Then
                            ' Column 9 is preferred when non-empty. If it fails to parse, column 8
                            ' is used instead, but that fallback has no inner Try, so if it also
                            ' fails the outer Catch ends DLINA and the label keeps its previous
                            ' text.
                            If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                Try
                                    ' Dots become commas before CDbl, which parses with the
                                    ' current culture; for example "12.5" becomes "12,5" and reads
                                    ' as 12.5 where the decimal separator is a comma.
                                    my += CDbl(DataGridView1.Item(9, i).Value.ToString.Replace(".", ","))
                                Catch ex As Exception
                                    my += CDbl(DataGridView1.Item(8, i).Value.ToString.Replace(".", ","))
                                End Try
                            Else
                                Try
                                    ' With column 9 empty, an unparsable column 8 is simply
                                    ' skipped and the row adds nothing.
                                    my += CDbl(DataGridView1.Item(8, i).Value.ToString.Replace(".", ","))
                                Catch ex As Exception

                                End Try

                            End If
                        Else
                            ' Same column 9 then column 8 rule, accumulating into my2.
                            If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                Try
                                    my2 += CDbl(DataGridView1.Item(9, i).Value.ToString.Replace(".", ","))
                                Catch ex As Exception
                                    my2 += CDbl(DataGridView1.Item(8, i).Value.ToString.Replace(".", ","))
                                End Try
                            Else
                                Try
                                    my2 += CDbl(DataGridView1.Item(8, i).Value.ToString.Replace(".", ","))
                                Catch ex As Exception

                                End Try
                            End If

                        End If
                    End If
                Next
            Else
                ' Filtered mode: each counted row's length comes from the column 18 entry named by
                ' ComboBox2.Text; a null column 18 value throws on ToString and ends DLINA.
                For i = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        If DataGridView1.Item(6, i).Value = "Кабельная линия" Or DataGridView1.Item(6, i).Value = "Закрытый переход" Or DataGridView1.Item(6, i).Value = "Муфта" Or DataGridView1.Item(6, i).Value = "Кабельная полилиния" Or DataGridView1.Item(6, i).Value = "Кабельная мультилиния" Or DataGridView1.Item(6, i).Value = "Универсальная линия" Then
                            ' Column 18 holds "^"-separated entries of the form name*length. With
                            ' "A*12.5^B*", the text "A" adds 12.5, "B" falls back to columns 9 and
                            ' 8 because its length is empty, and "C" matches nothing, so the row
                            ' adds nothing.
                            Dim vrem = DataGridView1.Item(18, i).Value.ToString.Split("^")
                            For j = 0 To vrem.Length - 1
                                Dim re = vrem(j).Split("*")
                                ' An entry with no "*" throws on re(1) once its name matches,
                                ' which ends DLINA through the outer Catch.
                                If re(0) = ComboBox2.Text Then
                                    If re(1) = "" Then
                                        If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                            Try
                                                my += CDbl(DataGridView1.Item(9, i).Value.ToString.Replace(".", ","))
                                            Catch ex As Exception
                                                my += CDbl(DataGridView1.Item(8, i).Value.ToString.Replace(".", ","))
                                            End Try

                                        Else
                                            Try
                                                my += CDbl(DataGridView1.Item(8, i).Value.ToString.Replace(".", ","))
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    Else
                                        Try
                                            ' Like the row columns, this value is converted
                                            ' from dots to commas before parsing. On failure it
                                            ' falls back to column 8, not column 9.
                                            my += CDbl(re(1).Replace(".", ","))
                                        Catch ex As Exception
                                            my += CDbl(DataGridView1.Item(8, i).Value.ToString.Replace(".", ","))
                                        End Try
                                    End If
                                    ' Stops at the first matching entry, so a row is added at most
                                    ' once even if its name repeats in column 18.
                                    Exit For
                                End If
                            Next
                        Else

                            ' Non-cable rows read column 18 the same way but add to my2.
                            Dim vrem = DataGridView1.Item(18, i).Value.ToString.Split("^")
                            For j = 0 To vrem.Length - 1
                                Dim re = vrem(j).Split("*")
                                If re(0) = ComboBox2.Text Then
                                    If re(1) = "" Then
                                        If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                            Try
                                                my2 += CDbl(DataGridView1.Item(9, i).Value.ToString.Replace(".", ","))
                                            Catch ex As Exception
                                                my2 += CDbl(DataGridView1.Item(8, i).Value.ToString.Replace(".", ","))
                                            End Try
                                        Else
                                            Try
                                                my2 += CDbl(DataGridView1.Item(8, i).Value.ToString.Replace(".", ","))
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    Else
                                        ' On failure this parse falls back to column 8, as for
                                        ' cable rows.
                                        Try
                                            my2 += CDbl(re(1).Replace(".", ","))
                                        Catch ex As Exception
                                            my2 += CDbl(DataGridView1.Item(8, i).Value.ToString.Replace(".", ","))
                                        End Try
                                    End If
                                    ' Same first-match rule as for cable rows.
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next
            End If

            ' CheckBox5 only decides whether my2 is shown, since both totals are always computed.
            ' Format "0.0" gives one decimal, so 12.34 shows as "12.3" and 7 as "7.0".
            If CheckBox5.Checked = True Then
                ToolStripLabel100.Text = "Итоговая длина, м - " + Format(my, "0.0") + " (в т.ч. трубные блоки - " + Format(my2, "0.0") + ")"
            Else
                ToolStripLabel100.Text = "Итоговая длина, м - " + Format(my, "0.0")
            End If

            ' Column 15 is hidden first, then shown again only if at least one visible row has
            ' column 6 equal to "Муфта". This check ignores column 1, so unchecked rows still
            ' count.
            DataGridView1.Columns(15).Visible = False
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Item(6, i).Value = "Муфта" And DataGridView1.Rows(i).Visible = True Then
                    DataGridView1.Columns(15).Visible = True
                    Exit For
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
End Class

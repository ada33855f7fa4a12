' Keeps the trench editor's tabs, section lists and status label in step. A change on either tab
' control puts the nested tab controls back to top docking and shows their grids. It then gives an
' empty combo box on the visible page its first item, or shows that page's SVOISTVA text in
' ToolStripLabel1. The ToolStripComboBox2 filter rebuilds six of those combo boxes from the rows
' of Первоначальная_База.DataGridView8, runs the PEREKL routines and returns to the first page.
' СписокУчастков, reached through CPECIZM and CPECIZMD, unpacks the packed section strings of a
' Baza array into grid rows and holds its ByRef flag at 0 while it works.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox1T As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView2T As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox100 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView100 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox

    ''' <summary>
    ''' Each branch tests one pair of outer and inner tab indices, so at most one branch runs per
    ''' call. An empty selection is set to index 0, which raises that combo box's own
    ''' SelectedIndexChanged. A box that already has a selection only updates the label. The
    ''' SVOISTVA index does not follow tab order: outer 0 with inner 3 shows SVOISTVA(4), and outer
    ''' 2 shows SVOISTVA(5).
    ''' </summary>
    Private Sub TabControl100_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl100.SelectedIndexChanged
        Try
            ' Runs on every tab change; any error while docking or showing a grid is absorbed
            ' here, so the selection checks below still run.
            Try
                TabControl3.Dock = DockStyle.Top
                DataGridView2.Visible = True
                TabControl4.Dock = DockStyle.Top
                DataGridView2T.Visible = True
                TabControl6.Dock = DockStyle.Top
                DataGridView2D.Visible = True
                TabControl8.Dock = DockStyle.Top
                DataGridView2G.Visible = True
                TabControl10.Dock = DockStyle.Top
                DataGridView2M.Visible = True
                TabControl12.Dock = DockStyle.Top
                DataGridView2U.Visible = True
                TabControl14.Dock = DockStyle.Top
                DataGridView100.Visible = True
                TabControl16.Dock = DockStyle.Top
                DataGridView2O.Visible = True
                TabControl18.Dock = DockStyle.Top
                DataGridView2P.Visible = True
            Catch ex As Exception

            End Try
            ' If the combo box has no items, assigning index 0 throws ArgumentOutOfRangeException,
            ' and the outer Catch ends the handler with the label unchanged.
            If TabControl100.SelectedIndex = 0 And TabControl101.SelectedIndex = 0 Then
                If ComboBox1.SelectedIndex < 0 Then
                    ComboBox1.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(0)
                End If
            End If
            If TabControl100.SelectedIndex = 0 And TabControl101.SelectedIndex = 1 Then
                If ComboBox1T.SelectedIndex < 0 Then
                    ComboBox1T.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(1)
                End If
            End If
            If TabControl100.SelectedIndex = 0 And TabControl101.SelectedIndex = 2 Then
                If ComboBox1D.SelectedIndex < 0 Then
                    ComboBox1D.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(2)
                End If
            End If
            If TabControl100.SelectedIndex = 1 Then
                If ComboBox1U.SelectedIndex < 0 Then
                    ComboBox1U.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(3)
                End If
            End If
            If TabControl100.SelectedIndex = 0 And TabControl101.SelectedIndex = 3 Then
                If ComboBox1G.SelectedIndex < 0 Then
                    ComboBox1G.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(4)
                End If
            End If
            If TabControl100.SelectedIndex = 2 Then
                If ComboBox100.SelectedIndex < 0 Then
                    ComboBox100.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(5)
                End If
            End If
            If TabControl100.SelectedIndex = 0 And TabControl101.SelectedIndex = 4 Then
                If ComboBox1M.SelectedIndex < 0 Then
                    ComboBox1M.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(7)
                End If
            End If
            ' Outer page 3 has two combo boxes, and only ComboBox1O drives the label. If
            ' ComboBox11O is empty, its assignment throws and ComboBox1O is not reached.
            If TabControl100.SelectedIndex = 3 Then
                If ComboBox11O.SelectedIndex < 0 Then
                    ComboBox11O.SelectedIndex = 0
                End If
                If ComboBox1O.SelectedIndex < 0 Then
                    ComboBox1O.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(6)
                End If
            End If
            If TabControl100.SelectedIndex = 4 Then
                If ComboBox1P.SelectedIndex < 0 Then
                    ComboBox1P.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(8)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Repeats only the outer page 0 cases, because the inner tab control matters only when outer
    ''' index 0 is selected. Inner index 1 maps to ComboBox1T with SVOISTVA(1), and inner 4 maps to
    ''' ComboBox1M with SVOISTVA(7).
    ''' </summary>
    Private Sub TabControl101_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl101.SelectedIndexChanged
        Try
            Try
                TabControl3.Dock = DockStyle.Top
                DataGridView2.Visible = True
                TabControl4.Dock = DockStyle.Top
                DataGridView2T.Visible = True
                TabControl6.Dock = DockStyle.Top
                DataGridView2D.Visible = True
                TabControl8.Dock = DockStyle.Top
                DataGridView2G.Visible = True
                TabControl10.Dock = DockStyle.Top
                DataGridView2M.Visible = True
                TabControl12.Dock = DockStyle.Top
                DataGridView2U.Visible = True
                TabControl14.Dock = DockStyle.Top
                DataGridView100.Visible = True
                TabControl16.Dock = DockStyle.Top
                DataGridView2O.Visible = True
                TabControl18.Dock = DockStyle.Top
                DataGridView2P.Visible = True

            Catch ex As Exception

            End Try
            If TabControl100.SelectedIndex = 0 And TabControl101.SelectedIndex = 0 Then
                If ComboBox1.SelectedIndex < 0 Then
                    ComboBox1.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(0)
                End If
            End If
            If TabControl100.SelectedIndex = 0 And TabControl101.SelectedIndex = 1 Then
                If ComboBox1T.SelectedIndex < 0 Then
                    ComboBox1T.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(1)
                End If
            End If
            If TabControl100.SelectedIndex = 0 And TabControl101.SelectedIndex = 2 Then
                If ComboBox1D.SelectedIndex < 0 Then
                    ComboBox1D.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(2)
                End If
            End If
            If TabControl100.SelectedIndex = 0 And TabControl101.SelectedIndex = 3 Then
                If ComboBox1G.SelectedIndex < 0 Then
                    ComboBox1G.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(4)
                End If
            End If
            If TabControl100.SelectedIndex = 0 And TabControl101.SelectedIndex = 4 Then
                If ComboBox1M.SelectedIndex < 0 Then
                    ComboBox1M.SelectedIndex = 0
                Else
                    ToolStripLabel1.Text = SVOISTVA(7)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the open trench, communication, road, coupling, closed crossing and metal structure
    ''' lists from DataGridView8. There, column 2 holds the kind and column 1 the name that gets
    ''' added. "!Все" takes every row. Any other text keeps only rows whose column 10 splits on "^"
    ''' into exactly four parts, the first equal to the chosen text. With "A" chosen, "A^x^y^z"
    ''' passes, while "A^x^y" and "B^x^y^z" do not.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        Try
            If ToolStripComboBox2.Text = "!Все" Then
                ComboBox1.Items.Clear()
                ComboBox1T.Items.Clear()
                ComboBox1D.Items.Clear()
                ComboBox1U.Items.Clear()
                ComboBox1G.Items.Clear()
                ComboBox1M.Items.Clear()
                ' A row whose kind matches none of the six strings is added to no list.
                For G = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                    If Первоначальная_База.DataGridView8(2, G).Value = "Открытая траншея" Then
                        ComboBox1.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                    End If
                    If Первоначальная_База.DataGridView8(2, G).Value = "Коммуникация" Then
                        ComboBox1T.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                    End If
                    If Первоначальная_База.DataGridView8(2, G).Value = "Дорога" Then
                        ComboBox1D.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                    End If
                    If Первоначальная_База.DataGridView8(2, G).Value = "Муфта" Then
                        ComboBox1U.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                    End If
                    If Первоначальная_База.DataGridView8(2, G).Value = "Закрытый переход" Then
                        ComboBox1G.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                    End If
                    If Первоначальная_База.DataGridView8(2, G).Value = "Металлоконструкции" Then
                        ComboBox1M.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                    End If
                Next
            End If
            If ToolStripComboBox2.Text <> "!Все" Then
                ComboBox1.Items.Clear()
                ComboBox1T.Items.Clear()
                ComboBox1D.Items.Clear()
                ComboBox1U.Items.Clear()
                ComboBox1G.Items.Clear()
                ComboBox1M.Items.Clear()
                For G = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                    ' If column 10 of a row holds Nothing, ToString throws and the outer Catch
                    ' ends the handler. Later rows, the PEREKL calls and the return to the first
                    ' page are then skipped.
                    Dim MASS() As String = Первоначальная_База.DataGridView8(10, G).Value.ToString.Split("^")
                    If MASS.Length = 4 Then
                        If MASS(0) = ToolStripComboBox2.Text Then
                            If Первоначальная_База.DataGridView8(2, G).Value = "Открытая траншея" Then
                                ComboBox1.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                            End If
                            If Первоначальная_База.DataGridView8(2, G).Value = "Коммуникация" Then
                                ComboBox1T.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                            End If
                            If Первоначальная_База.DataGridView8(2, G).Value = "Дорога" Then
                                ComboBox1D.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                            End If
                            If Первоначальная_База.DataGridView8(2, G).Value = "Муфта" Then
                                ComboBox1U.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                            End If
                            If Первоначальная_База.DataGridView8(2, G).Value = "Закрытый переход" Then
                                ComboBox1G.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                            End If
                            If Первоначальная_База.DataGridView8(2, G).Value = "Металлоконструкции" Then
                                ComboBox1M.Items.Add(Первоначальная_База.DataGridView8(1, G).Value)
                            End If
                        End If
                    End If
                Next
            End If
            ' These calls run only after all six lists have been rebuilt.
            PEREKL()
            PEREKLT()
            PEREKLD()
            PEREKLU()
            PEREKLM()
            PEREKLG()
            ' Setting a tab index fires its handler only when the index actually changes, so
            ' ComboBox1 is selected explicitly below.
            TabControl100.SelectedIndex = 0
            TabControl101.SelectedIndex = 0
            If ComboBox1.Items.Count > 0 Then
                ComboBox1.SelectedIndex = 0
            Else
                ' With no open trench entries after filtering, the text is cleared so the box does
                ' not keep showing a name from before the rebuild.
                ComboBox1.Text = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the open trench section grid from Baza, using MOZHNOIZM as the fill flag.
    ''' </summary>
    Private Sub CPECIZM()
        СписокУчастков(DataGridView2, ComboBox2, Baza, MOZHNOIZM)
    End Sub
    ''' <summary>
    ''' The same fill for the D page, using DataGridView2D, ComboBox2D, BazaD and MOZHNOIZMD.
    ''' </summary>
    Private Sub CPECIZMD()
        СписокУчастков(DataGridView2D, ComboBox2D, BazaD, MOZHNOIZMD)
    End Sub
    ' The list of all sections of the open trench (CPECIZM) or the road crossing (CPECIZMD).
    Private Sub СписокУчастков(DataGridView2 As DataGridView, ComboBox2 As ComboBox, Baza(,) As Object, ByRef MOZHNOIZM As Integer)
        ' The ByRef flag reads 0 for the whole refill and is set to 1 at the end, even when an
        ' error cut the fill short. Item index B of the combo box selects row B of Baza. Column 6
        ' of that row holds entries joined by "^", and each entry holds fields joined by "*".
        MOZHNOIZM = 0
        Try
            DataGridView2.Rows.Clear()

            ' Baza needs at least as many rows as the combo box has items; otherwise Baza(B, 6)
            ' throws, and the inner Catch skips only that B.
            For B = 0 To ComboBox2.Items.Count - 1
                Try
                    ' Under late-bound comparison a Nothing cell equals "", so unset and empty
                    ' sections both add no rows.
                    If Baza(B, 6) <> "" Then
                        Dim DANNIE() As String = Baza(B, 6).ToString.Split("^")

                        For G = 0 To DANNIE.Length - 1
                            ' An entry with fewer than ten fields throws after its row has been
                            ' added. That row stays partly filled and the rest of the section's
                            ' entries are dropped.
                            Dim MASS() As String = DANNIE(G).Split("*")
                            DataGridView2.Rows.Add()
                            ' Column 0 holds the one-based section number, so entries from Baza
                            ' row 0 show "1".
                            DataGridView2(0, DataGridView2.RowCount - 1).Value = CStr(B + 1)
                            DataGridView2(1, DataGridView2.RowCount - 1).Value = MASS(0)
                            DataGridView2(1, DataGridView2.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            ' Only the text "0" leaves the box unchecked; any other value,
                            ' including an empty field, checks it.
                            If MASS(1) = "0" Then
                                DataGridView2(2, DataGridView2.RowCount - 1).Value = False
                            Else
                                DataGridView2(2, DataGridView2.RowCount - 1).Value = True
                            End If

                            DataGridView2(3, DataGridView2.RowCount - 1).Value = MASS(2)
                            DataGridView2(4, DataGridView2.RowCount - 1).Value = MASS(3)
                            ' Units м2 and м3 are shown with superscript digits, and any other
                            ' unit text is copied unchanged.
                            If MASS(4) = "м2" Then
                                DataGridView2(5, DataGridView2.RowCount - 1).Value = "м²"
                            End If
                            If MASS(4) = "м3" Then
                                DataGridView2(5, DataGridView2.RowCount - 1).Value = "м³"
                            End If
                            If MASS(4) <> "м2" And MASS(4) <> "м3" Then
                                DataGridView2(5, DataGridView2.RowCount - 1).Value = MASS(4)
                            End If
                            DataGridView2(6, DataGridView2.RowCount - 1).Value = MASS(5)
                            DataGridView2(7, DataGridView2.RowCount - 1).Value = MASS(6)
                            DataGridView2(7, DataGridView2.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If MASS(7) = "0" Then
                                DataGridView2(8, DataGridView2.RowCount - 1).Value = False
                            Else
                                DataGridView2(8, DataGridView2.RowCount - 1).Value = True
                            End If

                            ' Columns 9 and 11 are left untouched, while fields 8 and 9 go to
                            ' columns 10 and 12.
                            DataGridView2(10, DataGridView2.RowCount - 1).Value = MASS(8)
                            DataGridView2(12, DataGridView2.RowCount - 1).Value = MASS(9)
                            ' Fields 10 and 11 are joined again with "*" into the tag of the
                            ' column 2 cell. The ten-field entry "a*1*b*c*м2*d*e*0*f*g" gives:
                            ' checked, b, c, м², d, e, unchecked, f in column 10, g in column 12
                            ' and an empty tag. A twelve-field entry ending "*h*k" gets the tag
                            ' "h*k".
                            If MASS.Length = 12 Then
                                DataGridView2(2, DataGridView2.RowCount - 1).Tag = MASS(10) & "*" & MASS(11)
                            Else
                                DataGridView2(2, DataGridView2.RowCount - 1).Tag = ""
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try
                ' Clears the current cell and selection after each section, so the refilled grid
                ' ends with nothing selected.
                DataGridView2.CurrentCell = Nothing
                DataGridView2.ClearSelection()
            Next
        Catch ex As Exception
        End Try

        MOZHNOIZM = 1
    End Sub

End Class

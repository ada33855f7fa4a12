' Builds Form2's project context menu each time it opens, sorting project names into submenus by
' maker, line voltage class, country and wire type. The Opening handler hands its own combo box
' and seventeen menu items to a Shared routine that reads only Form1's Database1DataSet1: the
' Проект project table and a wire table. The routine first empties every submenu. It then makes
' one pass over the projects for the column-based groups, followed by four separate passes that
' link projects to wire types through flags stored in each wire row. Only projects whose name is
' already an item of the passed combo box are listed.
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Runs on every opening, before the menu appears, so the submenus show the tables as they are
    ''' at that moment. It passes Form2's ComboBox100 and its seventeen submenu items to the Shared
    ''' routine, which has no Form2 state of its own to work from.
    ''' </summary>
    Private Sub ContextMenuStrip50_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip50.Opening
        МенюПроектов(ComboBox100, ToolStripMenuItem300, ToolStripMenuItem310, ToolStripMenuItem320, ToolStripMenuItem330, ToolStripMenuItem340, ToolStripMenuItem350, ToolStripMenuItem360, ToolStripMenuItem370, ToolStripMenuItem380, ToolStripMenuItem390, ToolStripMenuItem400, ToolStripMenuItem410, ToolStripMenuItem420, ToolStripMenuItem490, ToolStripMenuItem500, ToolStripMenuItem520, ToolStripMenuItem530)
    End Sub

    ''' <summary>
    ''' Rebuilds every project submenu each time the menu opens, so the lists follow the current
    ''' project table and ComboBox100. A project can appear in several submenus at once: one
    ''' fittings maker, one voltage class, one country and any number of wire types. If the project
    ''' table is empty, every submenu is left empty. Form1's ContextMenuStrip5 on its ComboBox1 runs it too, with its
    ''' items 30–42, 49, 50, 52, 53 in place of 300–530.
    ''' </summary>
    Friend Shared Sub МенюПроектов(ComboBox100 As ComboBox, ToolStripMenuItem300 As ToolStripMenuItem, ToolStripMenuItem310 As ToolStripMenuItem, ToolStripMenuItem320 As ToolStripMenuItem, ToolStripMenuItem330 As ToolStripMenuItem, ToolStripMenuItem340 As ToolStripMenuItem, ToolStripMenuItem350 As ToolStripMenuItem, ToolStripMenuItem360 As ToolStripMenuItem, ToolStripMenuItem370 As ToolStripMenuItem, ToolStripMenuItem380 As ToolStripMenuItem, ToolStripMenuItem390 As ToolStripMenuItem, ToolStripMenuItem400 As ToolStripMenuItem, ToolStripMenuItem410 As ToolStripMenuItem, ToolStripMenuItem420 As ToolStripMenuItem, ToolStripMenuItem490 As ToolStripMenuItem, ToolStripMenuItem500 As ToolStripMenuItem, ToolStripMenuItem520 As ToolStripMenuItem, ToolStripMenuItem530 As ToolStripMenuItem)
        ' Any exception thrown here outside the four wire-type sections ends the whole routine at
        ' the Catch below. For example, a failure in the first project pass means none of the
        ' wire-type submenus (390–420) get filled on this opening.
        Try

            ' Add always appends, so each submenu is cleared before refilling. Without this, every
            ' opening would list every project again below the previous entries.
            ToolStripMenuItem300.DropDown.Items.Clear()
            ToolStripMenuItem310.DropDown.Items.Clear()
            ToolStripMenuItem320.DropDown.Items.Clear()
            ToolStripMenuItem330.DropDown.Items.Clear()
            ToolStripMenuItem340.DropDown.Items.Clear()
            ToolStripMenuItem350.DropDown.Items.Clear()
            ToolStripMenuItem360.DropDown.Items.Clear()
            ToolStripMenuItem370.DropDown.Items.Clear()
            ToolStripMenuItem380.DropDown.Items.Clear()
            ToolStripMenuItem390.DropDown.Items.Clear()
            ToolStripMenuItem400.DropDown.Items.Clear()
            ToolStripMenuItem410.DropDown.Items.Clear()
            ToolStripMenuItem420.DropDown.Items.Clear()
            ToolStripMenuItem490.DropDown.Items.Clear()
            ToolStripMenuItem500.DropDown.Items.Clear()
            ToolStripMenuItem520.DropDown.Items.Clear()
            ToolStripMenuItem530.DropDown.Items.Clear()


            ' A single pass over the project table fills the three column-based groups: maker
            ' (column 7), voltage class (column 3) and country (column 6). Column 1 holds the name
            ' that is shown and matched.
            For i As Integer = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                ' Column 7 is compared as text against one fixed maker string. Rows with any other
                ' maker text, or none, appear in no maker submenu. CBool around a Boolean
                ' comparison changes nothing.
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(7).ToString = "TALRIVIO") = True Then
                    ' Only projects already present in the combo box are listed. Contains compares
                    ' the cell value with the combo's items by equality, so the combo must hold
                    ' values equal to the column 1 cells.
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ' Nothing removes duplicates. Two project rows with the same name in
                        ' column 1 produce two identical entries here.
                        ToolStripMenuItem300.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                ' One column 3 cell holds a single string, so a project lands in at most one of
                ' the voltage submenus 310–380. For example, a row whose column 3 reads "ВЛ 35кВ"
                ' goes only to 340. A class not among these eight strings puts the project in none
                ' of them.
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(3).ToString = "ВЛ 0,4кВ") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem310.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(3).ToString = "ВЛН 0,4кВ") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem320.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(3).ToString = "ВЛ 6-20кВ") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem330.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(3).ToString = "ВЛ 35кВ") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem340.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(3).ToString = "ВЛ 110кВ") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem350.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(3).ToString = "ВЛ 220кВ") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem360.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(3).ToString = "Совместная") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem370.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(3).ToString = "Освещение") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem380.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                ' Country works the same way on column 6. Each project goes to at most one of 490,
                ' 500, 520 or 530, and a country outside these four gets no entry.
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(6).ToString = "Казахстан") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem490.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(6).ToString = "Монголия") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem500.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(6).ToString = "Беларусь") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem520.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If
                If CBool(Form1.Database1DataSet1.Проект.Rows(i).Item(6).ToString = "Украина") = True Then
                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                        ToolStripMenuItem530.DropDown.Items.Add(Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                    End If
                End If

            Next

            ' First of four wire-type sections that differ only in the column 1 type they match
            ' and the submenu they fill: СИП-2 → 390, СИП-3 → 400, СИП-4 → 410, АС → 420. Each has
            ' its own silent Catch. If a row throws, that section stops where it is and its
            ' submenu keeps only what was added so far, while the next section still runs.
            Try
                For i As Integer = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1

                    ' Every project is checked against every wire row, so each section costs
                    ' projects × wire rows, and the four sections repeat that work.
                    For a As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        ' Wire rows whose column 2 equals any of these six cross-section strings
                        ' are never consulted for any project. With And rather than AndAlso, all
                        ' six comparisons are evaluated every time.
                        If CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х16") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х25") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х35") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х16") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х25") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х35") Then


                            ' Column 10 holds one flag per project, separated by '^'. For example,
                            ' "1^0^1" splits into {"1","0","1"}. Project rows 0 and 2 are flagged,
                            ' row 1 is not, and row 3 or any later row fails the length test and
                            ' counts as not flagged.
                            Dim NewStr As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(10).ToString.Split({"^"c})

                            ' The flag is picked by the project's row position i, not by its name,
                            ' so the flags stay correct only while project rows keep their order.
                            ' A column 10 with fewer than i+1 parts counts as not flagged for
                            ' that project.
                            If i < NewStr.Length AndAlso NewStr(i) = "1" Then


                                ' The type test comes after the flag test. A flagged row of
                                ' another wire type does not stop the scan, so the inner loop goes
                                ' on looking for a flagged row of this type.
                                If CBool(Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(1) = "СИП-2") = True Then
                                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                                        ToolStripMenuItem390.DropDown.Items.Add(
                                            Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                                    End If

                                    ' Leaving the wire loop at the first flagged row of this type
                                    ' means a project is added to this submenu at most once. It is
                                    ' still added even when several rows of this type flag it.
                                    Exit For
                                End If
                            End If
                        End If

                    Next
                Next

            Catch ex As Exception

            End Try

            ' Same procedure as the СИП-2 section, but matching СИП-3 rows and filling 400. A
            ' project flagged in rows of several types appears in each of the matching submenus.
            Try
                For i As Integer = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1

                    For a As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        If CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х16") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х25") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х35") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х16") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х25") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х35") Then


                            ' Split again for every project row i, as in the СИП-2 section. The
                            ' flag string of a wire row is re-read once per project.
                            Dim NewStr As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(10).ToString.Split({"^"c})

                            If i < NewStr.Length AndAlso NewStr(i) = "1" Then

                                If CBool(Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(1) = "СИП-3") = True Then
                                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                                        ToolStripMenuItem400.DropDown.Items.Add(
                                            Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                                    End If

                                    Exit For
                                End If
                            End If
                        End If

                    Next
                Next

            Catch ex As Exception

            End Try

            ' Same procedure for СИП-4 rows, filling 410.
            Try
                For i As Integer = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1

                    For a As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        If CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х16") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х25") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х35") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х16") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х25") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х35") Then

                            Dim newstr As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(10).ToString.Split({"^"c})

                            If i < newstr.Length AndAlso newstr(i) = "1" Then


                                ' Only an exact match on column 1 counts. A flagged row whose type
                                ' is spelled differently leaves the project out of 410.
                                If CBool(Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(1) = "СИП-4") = True Then
                                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                                        ToolStripMenuItem410.DropDown.Items.Add(
                                            Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                                    End If

                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next

            Catch ex As Exception

            End Try

            ' Same procedure for АС rows, filling 420. As the last section, its failures are
            ' swallowed and do not reach the message box below.
            Try
                For i As Integer = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1

                    For a As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        If CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х16") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х25") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "2х35") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х16") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х25") And
                            CBool(
                            Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(2) <> "4х35") Then


                            Dim NewStr As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(10).ToString.Split({"^"c})

                            If i < NewStr.Length AndAlso NewStr(i) = "1" Then

                                If CBool(Form1.Database1DataSet1.Провода_Ункомтех.Rows(a).Item(1) = "АС") = True Then
                                    If ComboBox100.Items.Contains(Form1.Database1DataSet1.Проект.Rows(i).Item(1)) = True Then
                                        ToolStripMenuItem420.DropDown.Items.Add(
                                            Form1.Database1DataSet1.Проект.Rows(i).Item(1))
                                    End If

                                    Exit For
                                End If
                            End If
                        End If

                    Next
                Next

            Catch ex As Exception

            End Try


        Catch ex As Exception
            ' Reached only by exceptions from the clearing steps or the first project pass,
            ' because each wire-type section catches its own errors silently. Submenus filled
            ' before the failure stay as they are.
            MsgBox(ex.Message)
        End Try

    End Sub

End Class

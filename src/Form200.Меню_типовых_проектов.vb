' Rebuilds the grouped project submenus of ContextMenuStrip50 each time it opens, using the Проект
' and Провода_Ункомтех tables of the shared Совместная_работа_ZENTATIX.Database1DataSet1, which
' must already be filled. A single pass over Проект sorts project names (column 1) by column 7, by
' line type in column 3 and by country in column 6. Four further passes match each project against
' the "^"-separated flags in the wire table and group projects by wire brand. Every submenu
' accepts only names that ComboBox100 already lists, so the combo box has to be populated before
' the menu opens.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Math

Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears and refills seventeen submenus on every opening. Each cleared submenu is refilled by
    ''' one of the blocks below, so the clears keep repeated openings from stacking duplicate
    ''' entries.
    ''' </summary>
    Private Sub ContextMenuStrip50_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip50.Opening
        ' An exception in the clears or the first loop goes to the outer Catch, which shows its
        ' message and skips all remaining grouping, including the wire submenus. The menu still
        ' opens because e.Cancel is never set.
        Try
            ' The clears must run before any Add. The later blocks only append, and never remove,
            ' so each opening starts from empty lists.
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

            'Сортировка проетов по напряжению
            For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows.Count - 1
                ' The tests are independent Ifs, not ElseIf, so one row can land in several
                ' groups. For example, a row with "TALRIVIO" in column 7, "ВЛ 35кВ" in column 3
                ' and "Казахстан" in column 6 is added to ToolStripMenuItem300, 340 and 490.
                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(7).ToString = "TALRIVIO" Then
                    ' Contains matches by Equals on the boxed cell value. A project appears only
                    ' if ComboBox100 holds an equal item of the same type, so a name typed
                    ' differently or stored as another type is silently left out.
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ' The cell value itself becomes the new entry. Two Проект rows with the
                        ' same name both get added, because nothing here checks for duplicates.
                        ToolStripMenuItem300.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                ' The column 3 comparisons are exact, including the comma in "0,4" and the
                ' spacing. Because a row holds one value in column 3, it can match at most one of
                ' the eight line-type groups. A value matching none of them puts the project in no
                ' line-type submenu.
                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(3).ToString = "ВЛ 0,4кВ" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem310.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(3).ToString = "ВЛН 0,4кВ" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem320.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                ' Only the exact "ВЛ 6-20кВ" text matches here. A row holding a single voltage in
                ' that range, such as "ВЛ 10кВ", falls into no group.
                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(3).ToString = "ВЛ 6-20кВ" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem330.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(3).ToString = "ВЛ 35кВ" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem340.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(3).ToString = "ВЛ 110кВ" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem350.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(3).ToString = "ВЛ 220кВ" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem360.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                ' "Совместная" and "Освещение" share column 3 with the voltage classes, so they
                ' are alternatives to a voltage group, not additions to one.
                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(3).ToString = "Совместная" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem370.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(3).ToString = "Освещение" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem380.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                ' The country group is built from column 6 with four exact matches. Projects from
                ' any other country, or with an empty cell, appear in none of
                ' ToolStripMenuItem490, 500, 520 or 530.
                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(6).ToString = "Казахстан" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem490.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(6).ToString = "Монголия" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem500.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(6).ToString = "Беларусь" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem520.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If

                If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(6).ToString = "Украина" Then
                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1)) Then
                        ToolStripMenuItem530.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i)(1))
                    End If
                End If
            Next

            'Сортировка по типязации проводов
            Try
                ' Column 10 of each Провода_Ункомтех row holds "^"-separated flags, one per Проект
                ' row in table order, so the project row index i is also the field index. With
                ' "1^0^1", the projects at rows 0 and 2 use that wire. If Проект has a fourth row,
                ' Str has no field 3 and that project is taken as not flagged on this wire.
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows.Count - 1
                    ' For a fixed project i, the inner loop scans wire rows in table order and
                    ' stops at the first one that both flags the project and has the wanted brand.
                    ' Projects therefore appear in Проект row order.
                    For j = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        ' Wire rows whose column 2 is one of these six cross-sections are skipped
                        ' even when they flag a project. A project flagged only on, say, a "4х25"
                        ' СИП-2 row never reaches ToolStripMenuItem390. And evaluates all six
                        ' comparisons. Any exception raised in this pass lands in the empty Catch
                        ' below, which ends the pass and leaves the submenu holding only the
                        ' projects added before the failure.
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х16" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х25" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х35" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х16" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х25" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х35" Then
                            'Попадание значений из строки провод в сплитстринг 
                            Dim Str() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(10).ToString.Split("^")
                            'Сравнение есть ли в строке с заданным индексом 1, Если - ДА, то проект проверяется - относится ли он к данной строке в таблице проводов
                            If i < Str.Length AndAlso Str(i) = "1" Then
                                ' Column 1 holds the brand. Exit For sits inside this test, so
                                ' scanning continues past flagged rows of other brands. If wire
                                ' rows 3 and 5 are both СИП-2 and both flag project 0, the loop
                                ' stops at row 3, and the project is listed once.
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(1) = "СИП-2" Then
                                    'Проверка - есть ли проект в комбобоксе этапов. Если - есть, то добавление его в соотв. перечень
                                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i).Item(1)) Then
                                        ' The ComboBox100 filter is applied only after a matching
                                        ' wire row is found. A project missing from the combo box
                                        ' still ends the scan but is not added.
                                        ToolStripMenuItem390.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i).Item(1))
                                    End If
                                    ' Leaves only the inner wire loop. The outer loop then moves
                                    ' on to the next project.
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try


            ' Repeats the previous pass for brand "СИП-3" into ToolStripMenuItem400. Each brand
            ' pass has its own Try, so an exception in one pass does not stop the passes after it.
            Try
                ' The outer loop bound is the Проект row count, and the inner test checks i
                ' against Str.Length. This lets a wire row with fewer flag fields than there are
                ' projects still be processed for its earlier fields.
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows.Count - 1
                    For j = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х16" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х25" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х35" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х16" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х25" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х35" Then
                            'Попадание значений из строки провод в сплитстринг 
                            Dim Str() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(10).ToString.Split("^")
                            'Сравнение есть ли в строке с заданным индексом 1, Если - ДА, то проект проверяется - относится ли он к данной строке в таблице проводов
                            If i < Str.Length AndAlso Str(i) = "1" Then
                                ' Only the brand literal and the target submenu differ from the
                                ' СИП-2 pass. A change to the exclusion list or the flag format
                                ' has to be made in all four passes.
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(1) = "СИП-3" Then
                                    'Проверка - есть ли проект в комбобоксе этапов. Если - есть, то добавление его в соотв. перечень
                                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i).Item(1)) Then
                                        ToolStripMenuItem400.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i).Item(1))
                                    End If
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try


            ' The СИП-4 pass, filling ToolStripMenuItem410 with the same skip, flag and combo
            ' rules.
            Try
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows.Count - 1
                    For j = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х16" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х25" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х35" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х16" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х25" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х35" Then
                            'Попадание значений из строки провод в сплитстринг 
                            Dim Str() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(10).ToString.Split("^")
                            'Сравнение есть ли в строке с заданным индексом 1, Если - ДА, то проект проверяется - относится ли он к данной строке в таблице проводов
                            If i < Str.Length AndAlso Str(i) = "1" Then
                                ' A wire row flagging the project under another brand is passed
                                ' over, and the scan continues to later rows for a СИП-4 match.
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(1) = "СИП-4" Then
                                    'Проверка - есть ли проект в комбобоксе этапов. Если - есть, то добавление его в соотв. перечень
                                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i).Item(1)) Then
                                        ToolStripMenuItem410.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i).Item(1))
                                    End If
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try


            ' The last brand pass, for "АС", filling ToolStripMenuItem420. The brand text must
            ' equal column 1 exactly.
            Try
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows.Count - 1
                    For j = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х16" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х25" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "2х35" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х16" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х25" And
                            Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2) <> "4х35" Then
                            'Попадание значений из строки провод в сплитстринг 
                            Dim Str() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(10).ToString.Split("^")
                            'Сравнение есть ли в строке с заданным индексом 1, Если - ДА, то проект проверяется - относится ли он к данной строке в таблице проводов
                            If i < Str.Length AndAlso Str(i) = "1" Then
                                ' As in the other passes, a project can appear here and in other
                                ' brand submenus at once, if different wire rows of different
                                ' brands flag it.
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(1) = "АС" Then
                                    'Проверка - есть ли проект в комбобоксе этапов. Если - есть, то добавление его в соотв. перечень
                                    If ComboBox100.Items.Contains(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i).Item(1)) Then
                                        ToolStripMenuItem420.DropDown.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i).Item(1))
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
            ' Reached only from the clears or the first grouping loop. Submenus already filled
            ' keep their entries, and the rest stay empty for this opening.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class

' Rebuilds the project view when a project is picked in ComboBox100. The form-level flag pred
' stays at 1 for the whole run, the level and sort state is reset, and the dependent grids are
' cleared. The Проект row that matches on column 1 supplies the tooltip and status text, and it
' decides how DataGridView3 is laid out: for the "ВЛН 0,4кВ" type ComboBox37 offers the pole wire
' counts, and for other types DataGridView3 gets one row per wire of the smallest count. Wire
' choices from Провода_Ункомтех go into the combo cells of DataGridView3. Each Опора row of the
' project whose wire count fits becomes a row of DataGridView2 under a green header row, and at
' the end the specification grids and titles are reset and ToolStripComboBox2 is refilled.
Imports System.ComponentModel
Imports System.Management
Imports System.IO               'Для записи в файл
Imports System.Data.OleDb
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in three stages whose order matters: DataGridView3 must reach its final row count
    ''' before the pole loop, because that count selects which poles are listed and how often each
    ''' equipment list is repeated. Each stage has its own Try, so a failure in one stage still lets
    ''' the later stages run.
    ''' </summary>
    Private Sub ComboBox100_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox100.SelectedIndexChanged
        pred = 1                            'Устанавливаем значение, не дающее обработчикам срабатывать
        Try
            PRAZDEL = "" 'После изменения проекта переходим на 0 уровень, сбрасывая все значения
            PRAZDELV = ""
            PRAZDELgot = ""
            PRAZDELVgot = ""
            PSORT2 = "0"
            PSORTV2 = "0"
            ' A grid is only cleared and hidden when it holds rows, so an empty grid keeps its
            ' current visibility.
            If DataGridView5.RowCount <> 0 Then
                DataGridView5.Rows.Clear()
                DataGridView5.Visible = False
            End If
            If DataGridView500.RowCount <> 0 Then
                DataGridView500.Rows.Clear()
                DataGridView500.Visible = False
            End If
            If DataGridView330.RowCount <> 0 Then
                DataGridView330.Rows.Clear()
                DataGridView330.Visible = False
            End If
        Catch ex As Exception
        End Try
        Try
            ' DataGridView2 is rebuilt from scratch, first with the project header row and then
            ' with one row per matching pole.
            DataGridView60.Rows.Clear()
            DataGridView2.Rows.Clear()
            DataGridView2.Refresh()
            ' Projects are scanned in order and the first one whose column 1 equals the combo text
            ' is used, and the Exit For at the end of that branch stops the scan. With an empty
            ' Проект table the loop does not run and DataGridView3 keeps its previous rows.
            For i = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                If ComboBox100.Text = Form1.Database1DataSet1.Проект.Rows.Item(i).Item(1) Then
                    ToolTip1.SetToolTip(ComboBox100, Form1.Database1DataSet1.Проект.Rows.Item(i).Item(2))
                    ToolStripLabel2.Text = Form1.Database1DataSet1.Проект.Rows.Item(i).Item(2)
                    Try
                        ' The header row carries the project name in column 0 and empty database
                        ' values in columns 3 and 4, and its column 2 is read-only. Every column
                        ' gets white text on green, also when selected, so the row stands apart
                        ' from the pole rows added later.
                        DataGridView2.Rows.Add()
                        DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = ComboBox100.Text
                        DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = DBNull.Value
                        DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = DBNull.Value
                        DataGridView2.Item(2, DataGridView2.Rows.Count - 1).ReadOnly = True
                        For c = 0 To DataGridView2.ColumnCount - 1
                            DataGridView2.Item(c, DataGridView2.Rows.Count - 1).Style.BackColor = Color.Green
                            DataGridView2.Item(c, DataGridView2.Rows.Count - 1).Style.ForeColor = Color.White
                            DataGridView2.Item(c, DataGridView2.Rows.Count - 1).Style.SelectionBackColor = Color.Green
                            DataGridView2.Item(c, DataGridView2.Rows.Count - 1).Style.SelectionForeColor = Color.White
                        Next
                    Catch ex As Exception
                    End Try
                    DataGridView3.Columns(0).HeaderText = "Провод (1 шт.)"
                    Try
                        ' DataGridView3 is brought back to one row before it is filled; row 0
                        ' receives the wire names in its combo cells, and any later copies are
                        ' made from it.
                        DataGridView3.Rows.Clear()
                        DataGridView3.RowCount = 1
                        DataGridView3.Refresh()
                    Catch ex As Exception
                    End Try
                    ' The project type in column 3 picks the mode. For "ВЛН 0,4кВ" the user
                    ' chooses the wire count in ComboBox37 and DataGridView3 stays at one row; for
                    ' any other type the count is fixed from the poles below.
                    If Form1.Database1DataSet1.Проект.Rows.Item(i).Item(3) = "ВЛН 0,4кВ" Then
                        ComboBox37.Visible = True
                        Label22.Text = "Провод / количество:"
                        ComboBox37.Items.Clear()
                        Try
                            ' ComboBox37 collects each distinct column 3 value among this
                            ' project's poles. Poles with no project in column 11 are skipped by
                            ' the IsDBNull check before the comparison.
                            For k = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                If Not IsDBNull(Form1.Database1DataSet1.Опора.Rows.Item(k).Item(11)) AndAlso Form1.Database1DataSet1.Опора.Rows.Item(k).Item(11) = ComboBox100.Text Then
                                    If Not ComboBox37.Items.Contains(Form1.Database1DataSet1.Опора.Rows.Item(k).Item(3)) Then
                                        ComboBox37.Items.Add(Form1.Database1DataSet1.Опора.Rows.Item(k).Item(3))
                                    End If
                                End If
                            Next
                            ' "4" is the preferred default, and otherwise the first collected
                            ' value is shown. With no values the text is not set here.
                            If ComboBox37.Items.Contains("4") Then
                                ComboBox37.Text = "4"
                            Else
                                If ComboBox37.Items.Count > 0 Then ComboBox37.Text = ComboBox37.Items.Item(0).ToString
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            For k = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                Try
                                    ' Column 10 of a wire row is a "^"-separated list of flags,
                                    ' and the position of the first "1" is the DataGridView3
                                    ' column whose combo cell gets this wire as column 1, a space,
                                    ' then column 2. For example, "0^1^1" puts it only in column
                                    ' 1, because Exit For stops at the first match. A wire without
                                    ' any "1" is added nowhere, and a row that fails is skipped.
                                    Dim strSplitArray() As String = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(k).Item(10).ToString.Split("^"c)
                                    Dim memBC As DataGridViewComboBoxCell
                                    For d = 0 To strSplitArray.Length - 1
                                        If strSplitArray(d) = "1" Then
                                            memBC = DataGridView3.Item(d, 0)
                                            memBC.Items.Add(Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(k).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(k).Item(2).ToString)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        ' Builds the same wire lists as the ВЛН branch, then derives the row count
                        ' from the poles.
                        ComboBox37.Visible = False
                        Label22.Text = "7. Провод / кабель:"
                        ' Uses the same flag rule as above: the first "1" in column 10 picks the
                        ' combo column.
                        For k = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                            Try
                                Dim strSplitArray() As String = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(k).Item(10).ToString.Split("^"c)
                                Dim memBC As DataGridViewComboBoxCell
                                For d = 0 To strSplitArray.Length - 1
                                    If strSplitArray(d) = "1" Then
                                        memBC = DataGridView3.Item(d, 0)
                                        memBC.Items.Add(Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(k).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(k).Item(2).ToString)
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                        Next
                        ' This finds the smallest wire count among this project's poles; 1000 is
                        ' only a start value. The scan stops at 1. With no matching poles the
                        ' value becomes 1. A pole with a non-numeric count is skipped and the
                        ' scan goes on.
                        Dim kolprovodov As Integer = 1000
                        ' naideno records whether any pole of the project gave a usable count; for
                        ' example, counts 4, 2 and 3 leave kolprovodov at 2.
                        Dim naideno As Boolean = False
                        For k = 0 To Form1.Database1DataSet1.Опора.Count - 1
                            Try
                                If Form1.Database1DataSet1.Опора.Rows.Item(k).Item(11) = ComboBox100.Text Then
                                    If CInt(Form1.Database1DataSet1.Опора.Rows.Item(k).Item(3)) < kolprovodov Then
                                        kolprovodov = CInt(Form1.Database1DataSet1.Опора.Rows.Item(k).Item(3))
                                        naideno = True
                                        If kolprovodov = 1 Then
                                            Exit For
                                        End If
                                    ElseIf CInt(Form1.Database1DataSet1.Опора.Rows.Item(k).Item(3)) = kolprovodov Then
                                        naideno = True
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                        If Not naideno Then kolprovodov = 1
                        ' Row 0 is copied kolprovodov - 1 times, so a minimum of 3 gives three
                        ' rows in total. The copies are made only after row 0 has received its
                        ' wire lists.
                        For k = 1 To kolprovodov - 1
                            DataGridView3.Rows.AddCopy(0)
                        Next
                    End If
                    ' The header shows the final row count, for example "Провод (3 шт.)",
                    ' replacing the "(1 шт.)" text set above. Column 1 is made visible whenever a
                    ' project matched.
                    DataGridView3.Columns(0).HeaderText = "Провод (" & DataGridView3.Rows.Count & " шт.)"
                    DataGridView3.Columns(1).Visible = True
                    Exit For
                ElseIf i = Form1.Database1DataSet1.Проект.Rows.Count - 1 Then
                    Try
                        DataGridView3.Rows.Clear()
                        DataGridView3.RowCount = 1
                        DataGridView3.Refresh()
                        DataGridView3.Columns(1).Visible = False
                    Catch ex As Exception
                    End Try
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            ' Each pole of the chosen project is checked; DataGridView3.Rows.Count here is the
            ' count fixed above.
            For i = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                If Not IsDBNull(Form1.Database1DataSet1.Опора.Rows.Item(i).Item(11)) AndAlso Form1.Database1DataSet1.Опора.Rows.Item(i).Item(11) = ComboBox100.Text Then
                    ' A pole is listed when its column 3 text equals the DataGridView3 row count,
                    ' or, in ВЛН mode, equals ComboBox37's text. So in ВЛН mode, with one
                    ' DataGridView3 row and ComboBox37 at "4", poles with "1" and poles with "4"
                    ' are both listed.
                    If Form1.Database1DataSet1.Опора.Rows.Item(i).Item(3) = CStr(DataGridView3.Rows.Count) Or (ComboBox37.Visible And Form1.Database1DataSet1.Опора.Rows.Item(i).Item(3) = ComboBox37.Text) Then
                        DataGridView2.Rows.Add()
                        ' Column 0 holds the pole's column 1, with the project name as its
                        ' tooltip; column 1 holds the pole's column 2, and column 2 starts at "0".
                        DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows.Item(i).Item(1)
                        DataGridView2.Item(0, DataGridView2.Rows.Count - 1).ToolTipText = ComboBox100.Text
                        DataGridView2.Item(1, DataGridView2.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows.Item(i).Item(2)
                        DataGridView2.Item(2, DataGridView2.Rows.Count - 1).Value = "0"
                        Try
                            ' Columns 4, 12 and 16 of the pole are "^"-separated lists, and only
                            ' some of their parts are read below.
                            Dim DataGridViewopora4array() As String = Form1.Database1DataSet1.Опора.Rows.Item(i).Item(4).ToString.Split("^"c)
                            Dim DataGridViewopora12array() As String = Form1.Database1DataSet1.Опора.Rows.Item(i).Item(12).ToString.Split("^"c)
                            Dim DataGridViewopora16array() As String = Form1.Database1DataSet1.Опора.Rows.Item(i).Item(16).ToString.Split("^"c)
                            Try
                                ' Column 5 joins the first part of column 4, pole column 5, "шт."
                                ' and the first part of column 12 with "*". For example, parts
                                ' "A", "2" and "B" give "A*2*шт.*B", and the same text becomes its
                                ' tooltip.
                                DataGridView2.Item(5, DataGridView2.Rows.Count - 1).Value = DataGridViewopora4array(0) + "*" + Form1.Database1DataSet1.Опора.Rows.Item(i).Item(5) + "*" + "шт.*" + DataGridViewopora12array(0)
                                DataGridView2.Item(5, DataGridView2.Rows.Count - 1).ToolTipText = DataGridViewopora4array(0) + "*" + Form1.Database1DataSet1.Опора.Rows.Item(i).Item(5) + "*" + "шт.*" + DataGridViewopora12array(0)
                                ' Parts 1 to 3 of column 12 become branch entries "0*name*value",
                                ' joined by "^". Parts missing from a shorter column 12 are skipped,
                                ' so columns 6 to 9 of this row are still set.
                                Dim str6 As String = ""
                                If DataGridViewopora12array.Length > 1 AndAlso DataGridViewopora12array(1) <> "" Then str6 = "0" & "*" & "Абонентское ответвление (1-фазное)" & "*" & DataGridViewopora12array(1)
                                If DataGridViewopora12array.Length > 2 AndAlso DataGridViewopora12array(2) <> "" Then
                                    If str6 = "" Then
                                        str6 = "0" & "*" & "Абонентское ответвление (3-фазное)" & "*" & DataGridViewopora12array(2)
                                    Else
                                        str6 = str6 & "^" & "0" & "*" & "Абонентское ответвление (3-фазное)" & "*" & DataGridViewopora12array(2)
                                    End If
                                End If
                                If DataGridViewopora12array.Length > 3 AndAlso DataGridViewopora12array(3) <> "" Then
                                    If str6 = "" Then
                                        str6 = "0" & "*" & "Магистральное ответвление" & "*" & DataGridViewopora12array(3)
                                    Else
                                        str6 = str6 & "^" & "0" & "*" & "Магистральное ответвление" & "*" & DataGridViewopora12array(3)
                                    End If
                                End If
                                For q = 0 To DataGridViewopora16array.Length - 1
                                    If DataGridViewopora16array(q) <> "" Then
                                        ' Each non-empty column 16 part loses everything up to and
                                        ' including its first "]" and is then added as "0*part".
                                        ' For example, "[x]y" becomes "0*y", and a part with no
                                        ' "]" is kept whole.
                                        If DataGridViewopora16array(q).Contains("]") Then DataGridViewopora16array(q) = DataGridViewopora16array(q).Remove(0, DataGridViewopora16array(q).IndexOf("]") + 1)
                                        If str6 = "" Then
                                            str6 = "0" & "*" & DataGridViewopora16array(q)
                                        Else
                                            str6 = str6 & "^" & "0" & "*" & DataGridViewopora16array(q)
                                        End If
                                    End If
                                Next
                                DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = str6
                                Try
                                    Dim spisokOborud As String = ""
                                    ' The equipment list is repeated once per DataGridView3 row
                                    ' and joined with "#", so a list s with three wire rows
                                    ' becomes "s#s#s".
                                    For ff = 0 To DataGridView3.RowCount - 1
                                        If ff = 0 Then
                                            spisokOborud = DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                        Else
                                            spisokOborud = spisokOborud + "#" + DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                        End If
                                    Next
                                    DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = spisokOborud
                                Catch ex As Exception
                                End Try
                                DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = ""
                                DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = ""
                                ' Columns 7 and 8 default to empty and are filled only when column
                                ' 12 has at least six parts: column 7 gets "*" plus part 5, and
                                ' column 8 gets part 4.
                                If DataGridViewopora12array.Length > 5 Then
                                    DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = "*" & DataGridViewopora12array(5)
                                    DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = DataGridViewopora12array(4)
                                End If
                                ' Column 9 keeps the whole column 4 text, and its tooltip is the
                                ' text before the first "*" of the first "^" part. Any failure in
                                ' this block leaves the later cells of the row unset, while the
                                ' row itself stays in DataGridView2.
                                DataGridView2.Item(9, DataGridView2.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows.Item(i).Item(4).ToString
                                Dim polyaOpory As String() = DataGridViewopora4array(0).Split("*"c)
                                DataGridView2.Item(9, DataGridView2.Rows.Count - 1).ToolTipText = polyaOpory(0)
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        ' Drops results built for an earlier project and returns the titles to their default
        ' texts.
        Try
            DataGridView4.Rows.Clear()
            DataGridView60.Rows.Clear()
            DataGridView40.Rows.Clear()
            DataGridView400.Rows.Clear()
            TextBox22.Text = "Спецификация"
            TextBox220.Text = "Дополнительное оборудование"
            TextBox7.Text = "Ведомость объёмов работ"
            ToolStripLabel3.Text = ""
        Catch ex As Exception
        End Try
        ToolStripComboBox2.Items.Clear()
        Try
            For l = 0 To DataGridView3.RowCount - 1
                ' ToolStripComboBox2 lists the non-empty column 0 values of DataGridView3. In VB
                ' an empty cell value compares equal to "" and is therefore skipped.
                If DataGridView3.Item(0, l).Value <> "" Then ToolStripComboBox2.Items.Add(DataGridView3.Item(0, l).Value)
            Next
        Catch ex As Exception
        End Try
        Try
            DataGridView60.ClearSelection()
            DataGridView2.ClearSelection()
            Button25.Visible = True
            Button26.Visible = True
        Catch ex As Exception
        End Try
        ' pred goes back to 0 only here, after all the grid and combo changes above, so handlers
        ' that check it do not react to those changes.
        pred = 0
    End Sub
End Class

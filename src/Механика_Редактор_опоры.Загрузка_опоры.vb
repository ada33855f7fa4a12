' Edits one support of the line held in the Механика form's DataGridView1P, where support columns
' alternate with span columns. Choosing an entry in ToolStripComboBox1, directly or through the
' two arrow buttons, runs one loader. The loader clears the form, reads the support column and the
' span column after it, and matches them against the Опора table of Form1's dataset. It then fills
' the combo boxes, text boxes and three grids. Each label beside a field turns red when the stored
' value is not among the options found, and dark green when it is; the shared flag MOZNO is 1 only
' while the loader runs.
Partial Public Class Механика_Редактор_опоры
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Filled from the second half of row 5's tag; its column 0 is the wire selector.
    ''' </summary>
    Friend WithEvents DataGridView51 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Filled from the first half of row 5's tag; its column 3 is the wire selector.
    ''' </summary>
    Friend WithEvents DataGridView50 As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox2P As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1P As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Selecting an item here runs the loader, and its index picks the support column.
    ''' </summary>
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Crossing rows, filled from the tag of row 13.
    ''' </summary>
    Friend WithEvents DataGridView51R As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Ends up showing the first field of the last crossing record, or "Пересечение №1" when there
    ''' are none.
    ''' </summary>
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn62 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn63 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column42 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button2 As System.Windows.Forms.Button

    ''' <summary>
    ''' Resets MOZNO so the first selection can load, and starts the three grids with no current
    ''' cell or highlighted row; any error is ignored.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            MOZNO = 0
            DataGridView51R.CurrentCell = Nothing
            DataGridView51R.ClearSelection()
            DataGridView50.CurrentCell = Nothing
            DataGridView50.ClearSelection()
            DataGridView51.CurrentCell = Nothing
            DataGridView51.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clears the grid selections and disposes the form from inside the closing event; errors are
    ''' swallowed.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            DataGridView51R.CurrentCell = Nothing
            DataGridView51R.ClearSelection()
            DataGridView50.CurrentCell = Nothing
            DataGridView50.ClearSelection()
            DataGridView51.CurrentCell = Nothing
            DataGridView51.ClearSelection()
            Me.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reloads every field for the chosen support. While MOZNO is 1, a further SelectedIndexChanged
    ''' returns at once, and it is set back to 0 after the outer Try.
    ''' </summary>
    Private Sub SelectedIndexChanged_Click(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Try
            If MOZNO = 0 Then
                MOZNO = 1
                Try
                    ' Only ComboBox2 and ComboBox4 have their item lists emptied; ComboBox1 keeps
                    ' items added on earlier selections.
                    ComboBox1.Text = Nothing
                    ComboBox2.Text = Nothing
                    ComboBox3.Text = Nothing
                    ComboBox4.Text = Nothing
                    ComboBox2.Items.Clear()
                    ComboBox4.Items.Clear()

                    TextBox1.Text = ""
                    TextBox2.Text = ""
                    TextBox1P.Text = ""
                    TextBox2P.Text = ""
                    Label7.Text = ""
                    DataGridView50.RowCount = 0
                    DataGridView51.RowCount = 0
                    TextBox45.Text = "Пересечение №1"
                    DataGridView51R.RowCount = 0
                    ComboBox6.Text = Nothing
                Catch ex As Exception
                End Try
                ' Support columns sit at odd indices with a span column between each pair, so
                ' index 0 maps to column 1 and index 1 to column 3; i + 1 is the following span
                ' and i + 2 the next support.
                Dim i As Integer = ToolStripComboBox1.SelectedIndex * 2 + 1
                Механика.stolbec = i
                ' Row 2 of the support column is the value matched against column 11 of the Опора
                ' table below; a value not already listed is added and flagged red.
                If Not ComboBox1.Items.Contains(Механика.DataGridView1P.Item(i, 2).Value) Then
                    ComboBox1.Items.Add(Механика.DataGridView1P.Item(i, 2).Value)
                    ComboBox1.Text = Механика.DataGridView1P.Item(i, 2).Value
                    Label1.BackColor = Color.Red
                Else
                    ComboBox1.Text = Механика.DataGridView1P.Item(i, 2).Value
                    Label1.BackColor = Color.DarkGreen
                End If
                ' Row 7 of the span after the support lists its wires. The last support has no
                ' span after it; that, like an empty cell, reads as no wires.
                Dim prolet As String = ""
                If i + 1 < Механика.DataGridView1P.ColumnCount Then prolet = "" & Механика.DataGridView1P.Item(i + 1, 7).Value
                Try
                    ' xz holds the expected row 6 value, taken from the catalogue entry that
                    ' matches row 14; it stays "0" when nothing matches.
                    Dim xz As String = CStr(0)
                    Dim kx As Integer = 0

                    ' kx counts the characters before any "+" once spaces and commas are removed;
                    ' for example "1, 2, 3+4" reduces to "123", giving 3.
                    If prolet.Contains("+") Then
                        kx = prolet.Substring(0, prolet.IndexOf("+")).Replace(" ", "").Replace(",", "").Length
                    Else
                        kx = prolet.Replace(" ", "").Replace(",", "").Length
                    End If
                    ' Every Опора row whose column 11 equals the support's row 2 value, and whose
                    ' column 3 (its part before "+", if present) equals kx, adds its column 1 name
                    ' to ComboBox2.
                    For k As Integer = 0 To Form1.Database1DataSet1.Опора.Count - 1
                        If Not IsDBNull(Form1.Database1DataSet1.Опора.Rows(k).Item(11)) AndAlso Form1.Database1DataSet1.Опора.Rows(k).Item(11) = Механика.DataGridView1P.Item(i, 2).Value Then
                            If Form1.Database1DataSet1.Опора.Rows(k).Item(3).ToString.Contains("+") Then
                                Dim l As String() = Form1.Database1DataSet1.Опора.Rows(k).Item(3).ToString.Split("+")
                                If l(0) = CStr(kx) Then
                                    ComboBox2.Items.Add(Form1.Database1DataSet1.Опора.Rows(k).Item(1))
                                    ' For the catalogue row named in the support's row 3, columns
                                    ' 4 and 6 are parallel "^"-separated lists. Each column 4
                                    ' entry, with "*" turned into spaces, becomes a ComboBox4
                                    ' option. The entry equal to row 14 sets xz to the
                                    ' same-position column 6 value divided by 1000.
                                    If Механика.DataGridView1P.Item(i, 3).Value = Form1.Database1DataSet1.Опора.Rows(k).Item(1) Then
                                        Dim z As String() = Form1.Database1DataSet1.Опора.Rows(k).Item(4).ToString.Split("^")
                                        Dim z1 As String() = Form1.Database1DataSet1.Опора.Rows(k).Item(6).ToString.Split("^")
                                        For j = 0 To z.Length - 1
                                            ComboBox4.Items.Add(z(j).Replace("*", " "))
                                            If z(j).Replace("*", " ") = Механика.DataGridView1P.Item(i, 14).Value Then
                                                xz = z1(j) / 1000
                                            End If
                                        Next
                                    End If
                                End If
                            Else
                                ' Same matching as the branch above, for column 3 values without a
                                ' "+".
                                If Form1.Database1DataSet1.Опора.Rows(k).Item(3) = CStr(kx) Then
                                    ComboBox2.Items.Add(Form1.Database1DataSet1.Опора.Rows(k).Item(1))
                                    If Механика.DataGridView1P.Item(i, 3).Value = Form1.Database1DataSet1.Опора.Rows(k).Item(1) Then
                                        Dim z As String() = Form1.Database1DataSet1.Опора.Rows(k).Item(4).ToString.Split("^")
                                        Dim z1 As String() = Form1.Database1DataSet1.Опора.Rows(k).Item(6).ToString.Split("^")
                                        For j = 0 To z.Length - 1
                                            ComboBox4.Items.Add(z(j).Replace("*", " "))
                                            If z(j).Replace("*", " ") = Механика.DataGridView1P.Item(i, 14).Value Then
                                                xz = z1(j) / 1000
                                            End If
                                        Next
                                    End If
                                End If
                            End If

                        End If
                    Next
                    ' Row 3 names the support type; red means no catalogue row with that name
                    ' passed the column 11 and kx checks.
                    If Not ComboBox2.Items.Contains(Механика.DataGridView1P.Item(i, 3).Value) Then
                        ComboBox2.Items.Add(Механика.DataGridView1P.Item(i, 3).Value)
                        ComboBox2.Text = Механика.DataGridView1P.Item(i, 3).Value
                        Label2.BackColor = Color.Red
                    Else
                        ComboBox2.Text = Механика.DataGridView1P.Item(i, 3).Value
                        Label2.BackColor = Color.DarkGreen
                    End If
                    ' Row 14 is checked against the options built from the matched catalogue
                    ' entry's column 4.
                    If Not ComboBox4.Items.Contains(Механика.DataGridView1P.Item(i, 14).Value) Then
                        ComboBox4.Items.Add(Механика.DataGridView1P.Item(i, 14).Value)
                        ComboBox4.Text = Механика.DataGridView1P.Item(i, 14).Value
                        Label4.BackColor = Color.Red
                    Else
                        ComboBox4.Text = Механика.DataGridView1P.Item(i, 14).Value
                        Label4.BackColor = Color.DarkGreen
                    End If
                    TextBox1.Text = Механика.DataGridView1P.Item(i, 6).Value
                    ' Compared after implicit conversion. While xz is still "0", any non-zero row
                    ' 6 value turns Label5 red.
                    If Механика.DataGridView1P.Item(i, 6).Value <> xz Then
                        Label5.BackColor = Color.Red
                    Else
                        Label5.BackColor = Color.DarkGreen
                    End If
                Catch ex As Exception
                    ' Any failure in the catalogue lookup marks the three dependent labels red and
                    ' shows the message.
                    Label2.BackColor = Color.Red
                    Label4.BackColor = Color.Red
                    Label5.BackColor = Color.Red
                    MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                End Try
                ' A row 4 value of "А" shows the support as Анкерная; any other value, including
                ' empty, shows Промежуточная.
                If Механика.DataGridView1P.Item(i, 4).Value = "А" Then
                    ComboBox3.Text = "Анкерная"
                Else
                    ComboBox3.Text = "Промежуточная"
                End If
                ' Row 12 goes to TextBox2 with no check against the catalogue.
                TextBox2.Text = Механика.DataGridView1P.Item(i, 12).Value
                Try
                    TextBox1P.Text = Механика.DataGridView1P.Columns.Item(i).HeaderText
                    ' The last support has no column i + 2, so TextBox2P and the span length label
                    ' stay empty for it.
                    If Механика.DataGridView1P.ColumnCount - 1 >= i + 2 Then
                        TextBox2P.Text = Механика.DataGridView1P.Columns.Item(i + 2).HeaderText
                        ' The span length comes from row 8 of the span column between the two
                        ' supports.
                        Label7.Text = "L =" + Механика.DataGridView1P.Item(i + 1, 8).Value + " м"
                    End If
                Catch ex As Exception
                End Try
                Try
                    Механика.DataGridView81.RowCount = 0
                    ' Rebuilds Механика.DataGridView81 from the DataGridView8P rows whose 1-based
                    ' number appears in prolet, copying columns 1 and 4. Contains tests the
                    ' number's text as a substring, so "1, 3" keeps rows 0 and 2.
                    For k As Integer = 0 To Механика.DataGridView8P.RowCount - 1
                        If prolet.Contains(k + 1) Then
                            Механика.DataGridView81.Rows.Add()
                            Механика.DataGridView81.Item(1, Механика.DataGridView81.RowCount - 1).Value = Механика.DataGridView8P.Item(1, k).Value
                            Механика.DataGridView81.Item(4, Механика.DataGridView81.RowCount - 1).Value = Механика.DataGridView8P.Item(4, k).Value
                        End If
                    Next


                    ' Row 5's tag holds two "^"-separated halves, one for DataGridView50 and one
                    ' for DataGridView51; any other number of halves loads neither grid.
                    If Механика.DataGridView1P.Item(i, 5).Tag <> "" Then
                        Dim A As String() = Механика.DataGridView1P.Item(i, 5).Tag.Split("^")
                        If A.Length = 2 Then
                            If A(0) <> "" Then
                                ' Each half is a "*"-separated list read in groups of four fields.
                                ' Fields short of a full group are ignored, so seven fields give
                                ' one row.
                                Dim AA As String() = A(0).Split("*")
                                For j = 0 To (AA.Length \ 4) - 1
                                    If j = 0 Then
                                        DataGridView50.Rows.Add()
                                    Else
                                        ' The option list is filled only on the first row; later
                                        ' rows come from AddCopy(0) and get no list filled here.
                                        DataGridView50.Rows.AddCopy(0)
                                    End If
                                    DataGridView50.Item(0, j).Value = AA(j * 4)
                                    DataGridView50.Item(1, j).Value = AA(j * 4 + 1)
                                    DataGridView50.Item(2, j).Value = AA(j * 4 + 2)
                                    Dim f As DataGridViewComboBoxCell = DataGridView50.Item(3, j)
                                    If j = 0 Then
                                        For k As Integer = 0 To Механика.DataGridView81.RowCount - 1
                                            ' Options read "name - №number" from DataGridView81,
                                            ' in its row order.
                                            f.Items.Add(Механика.DataGridView81.Item(1, k).Value + " - №" + Механика.DataGridView81.Item(4, k).Value)
                                        Next
                                    End If
                                    ' The fourth field is a 1-based position in that option list:
                                    ' "2" selects the second option, and an empty field leaves the
                                    ' cell blank.
                                    If AA(j * 4 + 3) <> "" Then
                                        DataGridView50.Item(3, j).Value = f.Items.Item(CInt(AA(j * 4 + 3)) - 1)
                                    End If
                                Next
                            End If
                            If A(1) <> "" Then
                                ' Same layout as the first half, but the wire selector is column 0
                                ' and the three values go to columns 1 to 3.
                                Dim AA As String() = A(1).Split("*")
                                For j = 0 To (AA.Length \ 4) - 1
                                    If j = 0 Then
                                        DataGridView51.Rows.Add()
                                    Else
                                        DataGridView51.Rows.AddCopy(0)
                                    End If
                                    DataGridView51.Item(1, j).Value = AA(j * 4)
                                    DataGridView51.Item(2, j).Value = AA(j * 4 + 1)
                                    DataGridView51.Item(3, j).Value = AA(j * 4 + 2)
                                    Dim f As DataGridViewComboBoxCell = DataGridView51.Item(0, j)
                                    If j = 0 Then
                                        For k As Integer = 0 To Механика.DataGridView81.RowCount - 1
                                            f.Items.Add(Механика.DataGridView81.Item(1, k).Value + " - №" + Механика.DataGridView81.Item(4, k).Value)
                                        Next
                                    End If
                                    If AA(j * 4 + 3) <> "" Then
                                        DataGridView51.Item(0, j).Value = f.Items.Item(CInt(AA(j * 4 + 3)) - 1)
                                    End If
                                Next
                            End If
                            ' Both grids end with no current cell, as on form load.
                            DataGridView50.CurrentCell = Nothing
                            DataGridView50.ClearSelection()
                            DataGridView51.CurrentCell = Nothing
                            DataGridView51.ClearSelection()
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                End Try
                Try
                    ' Row 13's tag holds crossings as "^"-separated records of "*"-separated
                    ' fields; "0" or empty means none.
                    If Механика.DataGridView1P.Item(i, 13).Tag <> "0" And Механика.DataGridView1P.Item(i, 13).Tag <> "" Then
                        Dim A As String() = Механика.DataGridView1P.Item(i, 13).Tag.ToString.Split("^")
                        For k As Integer = 0 To A.Length - 1

                            Dim A1 As String() = A(k).Split("*")
                            ' Eight-field records have no values for columns 1 and 2 and derive
                            ' column 8 from the name in field 1. "Автодорога" gives "0", "Водное
                            ' препятствие" gives "2", and anything else gives "3" and locks column
                            ' 5.
                            If A1.Length = 8 Then
                                DataGridView51R.Rows.Add()
                                ' Each record overwrites TextBox45, so the last record's first
                                ' field wins.
                                TextBox45.Text = A1(0)
                                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = A1(1)

                                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = A1(2)
                                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = A1(3)
                                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = A1(4)
                                DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = A1(5)
                                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = A1(6)
                                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = A1(7)
                                If A1(1) = "Автодорога" Then
                                    DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "0"
                                End If
                                If A1(1) = "Водное препятствие" Then
                                    DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "2"
                                End If
                                If A1(1) <> "Автодорога" And A1(1) <> "Водное препятствие" Then
                                    DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "3"
                                    DataGridView51R.Item(5, DataGridView51R.RowCount - 1).ReadOnly = True
                                End If
                            Else
                                ' Any other field count is read as eleven fields in column order,
                                ' with column 8 taken from field 10. A record with fewer than
                                ' eleven fields throws, and the silent Catch stops loading the
                                ' remaining records.
                                DataGridView51R.Rows.Add()
                                TextBox45.Text = A1(0)
                                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = A1(1)
                                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = A1(2)
                                DataGridView51R.Item(2, DataGridView51R.RowCount - 1).Value = A1(3)
                                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = A1(4)
                                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = A1(5)
                                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = A1(6)
                                DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = A1(7)
                                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = A1(8)
                                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = A1(9)
                                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = A1(10)
                                ' Column 8 codes 3, 4 and 5 lock column 5, matching the "3" set
                                ' for eight-field records.
                                If A1(10) = "3" Or A1(10) = "4" Or A1(10) = "5" Then
                                    DataGridView51R.Item(5, DataGridView51R.RowCount - 1).ReadOnly = True
                                End If
                            End If
                        Next

                    End If
                    DataGridView51R.CurrentCell = Nothing
                    DataGridView51R.ClearSelection()
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
        End Try
        ' Runs after the outer Try, so the guard is cleared even when a step threw.
        MOZNO = 0
    End Sub

    ''' <summary>
    ''' Steps to the previous support and does nothing at index 0; setting SelectedIndex raises the
    ''' loader.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try
            If ToolStripComboBox1.SelectedIndex <> 0 Then
                ToolStripComboBox1.SelectedIndex -= 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Steps to the next support and stops at the last item; the index change triggers the reload.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Try
            If ToolStripComboBox1.SelectedIndex < ToolStripComboBox1.Items.Count - 1 Then
                ToolStripComboBox1.SelectedIndex += 1
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

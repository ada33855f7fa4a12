' Handles the inputs of the electrical calculation parameters panel: voltage presets and a
' digit-only voltage box, a coefficient choice that rescales column 7 of each wire row, the
' allowed ΔU threshold that colours column 14, and a toggle that collapses the grid. Every change
' to a calculation input makes Button1 yellow with the text РАСЧЕТ and blanks result columns 11 to
' 14, so old results are not left beside new inputs. Grid rows form blocks of kol rows, one block
' per ComboBox8 entry after the first, and the first row of each block is never cleared. Tablica
' keeps the same columns per block, indexed by row in block, block and column. Most handlers
' swallow every exception silently.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton

    'трехмерный массив, куда вводим данные
    'размерность таблицы
    Public kol As Integer
    'Выделение линии, на которую щелкнули правой кнопкой



    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.TextChanged
        ' Any edit of the ComboBox8 text marks Button3 yellow; ComboBox8_SelectedIndexChanged_1
        ' turns it green again when the selected text equals chep.
        Button3.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Each preset menu item writes a fixed value into TextBox12; assigning the text raises
    ''' TextBox12_TextChanged, which resets the results just as typing would.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        Try
            TextBox12.Text = "230"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        Try
            TextBox12.Text = "400"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        Try
            TextBox12.Text = "6000"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        Try
            TextBox12.Text = "10000"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Try
            TextBox12.Text = "20000"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        Try
            TextBox12.Text = "35000"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        'заполнение мощности Рmax


        'изменения форме присвоение происходит тут, а не как обычно в таблице
        Try
            ' k and ks hold the multiplier taken from poprkof for the stored table and the grid
            ' respectively.
            Dim k As Double
            Dim ks As Double
            For i As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
                ' Rows with nothing in column 7 are skipped, so only rows that already carry a
                ' value are rescaled.
                If DataGridView1.Rows(i).Cells(7).Value <> Nothing Then
                    Try
                        For u As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Step 1
                            ' A wire matches when column 1 and column 2 of the wire table, joined
                            ' by one space, equal grid cell 4; for example items "A" and "50"
                            ' match the cell text "A 50".
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(u).Item(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(u).Item(2).ToString = DataGridView1.Rows(i).Cells(4).Value Then
                                ks = 1
                                Try
                                    ' poprkof pairs a text in column 0, compared with
                                    ' ComboBox5.Text, with a multiplier in column 1. If no pair
                                    ' matches, cell 7 keeps its old value; the ks = 1 set above is
                                    ' never written.
                                    For z As Object = 0 To poprkof.GetUpperBound(0) Step 1
                                        If ComboBox5.Text = poprkof(z, 0) Then
                                            ks = poprkof(z, 1)
                                            ' Only visible rows are made current, because the grid
                                            ' refuses an invisible current cell; rows hidden by
                                            ' the collapse toggle are still written.
                                            If DataGridView1.Rows(i).Visible Then DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(7)
                                            ' Periods in item 14 become commas before CDbl, so
                                            ' parsing relies on a comma decimal separator in the
                                            ' current culture; the product is formatted to one
                                            ' decimal, e.g. 20 × 0.5 gives 10,0.
                                            DataGridView1.Rows(i).Cells(7).Value = Format(CDbl(Form1.Database1DataSet1.Провода_Ункомтех.Rows(u).Item(14).ToString.Replace(".", ",")) * ks, "0.0")
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                ' Only the first matching wire row is used.
                                Exit For
                            End If

                        Next
                    Catch ex As Exception

                    End Try

                End If
            Next
            Try
                ' The same rescaling is applied to Tablica. s skips row 0 of each block, and x
                ' takes Items.Count - 1 values, the same block count as the u loop that clears the
                ' grid below.
                For s As Integer = 1 To kol - 1 Step 1
                    For x As Integer = 0 To ComboBox8.Items.Count - 2 Step 1
                        Try
                            For d As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Step 1
                                ' The key is built as in the grid pass, but compared with
                                ' Tablica(s, x, 4), and the result goes to Tablica(s, x, 7).
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(d).Item(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(d).Item(2).ToString = Tablica(s, x, 4) Then
                                    k = 1
                                    Try
                                        For z As Object = 0 To poprkof.GetUpperBound(0) Step 1
                                            If ComboBox5.Text = poprkof(z, 0) Then
                                                k = poprkof(z, 1)
                                                Tablica(s, x, 7) = Format(CDbl(Form1.Database1DataSet1.Провода_Ункомтех.Rows(d).Item(14).ToString.Replace(".", ",")) * k, "0.0")
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    Exit For
                                End If

                            Next
                        Catch ex As Exception

                        End Try


                    Next
                Next
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

        ' Rescaling invalidates the results, so the calculation button is flagged and the result
        ' columns are blanked.
        Try
            Button1.Text = "РАСЧЕТ"
            Button1.BackColor = Color.Yellow

            ' With "Все", rows are addressed as i + kol * (u - 1); for kol = 4 and u = 2 this
            ' clears rows 5 to 7 and keeps row 4, the first row of that block.
            If ComboBox8.Text = "Все" Then
                For u As Integer = 1 To ComboBox8.Items.Count - 1 Step 1
                    For i As Integer = 0 To kol - 1 Step 1
                        If i <> 0 Then
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(11).Value = ""
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(12).Value = ""
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(13).Value = ""
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(14).Value = ""
                        End If
                    Next
                Next
            Else

                ' Otherwise every row from 1 to the end is cleared and only row 0 is kept.
                For i As Integer = 1 To DataGridView1.Rows.Count - 1 Step 1

                    DataGridView1.Rows(i).Cells(11).Value = ""
                    DataGridView1.Rows(i).Cells(12).Value = ""
                    DataGridView1.Rows(i).Cells(13).Value = ""
                    DataGridView1.Rows(i).Cells(14).Value = ""

                Next
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Changing ComboBox7 resets the results in the same way as ComboBox5 and TextBox12, without
    ''' any rescaling.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        Try
            Button1.Text = "РАСЧЕТ"
            Button1.BackColor = Color.Yellow

            If ComboBox8.Text = "Все" Then
                For u As Integer = 1 To ComboBox8.Items.Count - 1 Step 1
                    For i As Integer = 0 To kol - 1 Step 1
                        If i <> 0 Then
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(11).Value = ""
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(12).Value = ""
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(13).Value = ""
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(14).Value = ""
                        End If
                    Next
                Next
            Else

                For i As Integer = 1 To DataGridView1.Rows.Count - 1 Step 1

                    DataGridView1.Rows(i).Cells(11).Value = ""
                    DataGridView1.Rows(i).Cells(12).Value = ""
                    DataGridView1.Rows(i).Cells(13).Value = ""
                    DataGridView1.Rows(i).Cells(14).Value = ""

                Next
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Only digits and backspace are accepted. Text pasted into the box does not pass through
    ''' KeyPress.
    ''' </summary>
    Private Sub TextBox12_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox12.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every text change, including one made by the preset menu items, flags the calculation button
    ''' and blanks the results.
    ''' </summary>
    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        Try
            Button1.Text = "РАСЧЕТ"
            Button1.BackColor = Color.Yellow

            If ComboBox8.Text = "Все" Then
                For u As Integer = 1 To ComboBox8.Items.Count - 1 Step 1
                    For i As Integer = 0 To kol - 1 Step 1
                        If i <> 0 Then
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(11).Value = ""
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(12).Value = ""
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(13).Value = ""
                            DataGridView1.Rows((i) + kol * (u - 1)).Cells(14).Value = ""
                        End If
                    Next
                Next
            Else

                For i As Integer = 1 To DataGridView1.Rows.Count - 1 Step 1

                    DataGridView1.Rows(i).Cells(11).Value = ""
                    DataGridView1.Rows(i).Cells(12).Value = ""
                    DataGridView1.Rows(i).Cells(13).Value = ""
                    DataGridView1.Rows(i).Cells(14).Value = ""

                Next
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Digits, comma, period and backspace are accepted; a period is turned into a comma in
    ''' TextBox57_TextChanged.
    ''' </summary>
    Private Sub TextBox57_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox57.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBox57_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox57.TextChanged
        Try
            ' Assigning Text moves the caret, so its position is saved and restored. The
            ' assignment raises TextChanged again, and that second pass finds no period and stops;
            ' for example "1.5" becomes "1,5".
            Dim SelStart As Integer = TextBox57.SelectionStart
            If TextBox57.Text.Contains(".") Then
                TextBox57.Text = TextBox57.Text.Replace(".", ",") : TextBox57.SelectionStart = SelStart
            End If
        Catch ex As Exception

        End Try


        Try
            ' Row 0 is skipped. Each result cell gets the threshold as a tooltip, and non-blank
            ' cells turn red when ΔU reaches or exceeds it (5,2 against 5 is red, 4,9 is light
            ' green). An empty or unparsable threshold throws at the first non-blank cell, which
            ' ends the loop.
            For u As Integer = 1 To DataGridView1.RowCount - 1
                DataGridView1.Item(14, u).ToolTipText = "ΔU должно быть < " & TextBox57.Text & " %"
                If DataGridView1.Item(14, u).Value <> "" Then
                    If CDbl(DataGridView1.Item(14, u).Value) >= CDbl(TextBox57.Text) Then
                        DataGridView1.Rows(u).Cells(14).Style.BackColor = Color.Red
                    Else
                        DataGridView1.Rows(u).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                End If

            Next
        Catch ex As Exception

        End Try


    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' A light-green button means the table is expanded, so this click collapses it and turns
        ' the button pink.
        If ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192) Then
            ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
            ToolStripButton4.Text = "Развернуть таблицу"
            Try
                For i As Integer = 0 To DataGridView1.RowCount - 1 Step 1
                    ' A row stays visible if its column 0 is yellow or light green, or if column
                    ' 15 is not empty; all other rows are hidden.
                    If DataGridView1.Rows(i).Cells(0).Style.BackColor = Color.Yellow Or DataGridView1.Rows(i).Cells(0).Style.BackColor = Color.FromArgb(192, 255, 192) Or DataGridView1.Rows(i).Cells(15).Value <> "" Then
                        Continue For
                    End If
                    DataGridView1.Rows(i).Visible = False
                Next
            Catch ex As Exception

            End Try
        Else
            ' Expanding shows every row again, whatever its colour or contents.
            ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
            ToolStripButton4.Text = "Свернуть таблицу"
            Try
                For i As Integer = 0 To DataGridView1.RowCount - 1 Step 1
                    DataGridView1.Rows(i).Visible = True
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub ComboBox8_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        Try
            ' Button3 is green only while the selected text equals chep.
            If ComboBox8.Text = chep Then
                Button3.BackColor = Color.Green
            Else
                Button3.BackColor = Color.Yellow
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        Try

            ' The button only shows a system-modal information box and changes nothing else.
            MsgBox("В РАБОТЕ!!!", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Сообщение")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Get description and category from Word document
    ''' </summary>
    ''' <param name="document">Word document</param>
    ''' <param name="autor">Get description</param>
    ''' <param name="categ">Get category</param>
    Public Sub GetPropertyFromDocument(ByVal document As String, ByRef autor As String, ByRef categ As String)
        ' The document is opened read-only, and the Using block closes the package afterwards.
        ' Description and Category come from the package properties into the ByRef arguments; if
        ' opening fails, the exception is swallowed and the arguments keep the values the caller
        ' passed in.
        Try
            Dim xdoc As New Xml.XmlDocument
            Using d As DocumentFormat.OpenXml.Packaging.WordprocessingDocument = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(document, False)
                autor = d.PackageProperties.Description
                categ = d.PackageProperties.Category
            End Using
        Catch ex As Exception

        End Try
    End Sub

End Class

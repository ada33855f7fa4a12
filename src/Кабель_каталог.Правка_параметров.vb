' Lets the user edit a catalog item's parameters on this form. A mouse press on column 1 of
' DataGridView2 fills ContextMenuStrip1 with the choices for that row, and picking a choice writes
' it into the same row's cell; for row 4 it also shows or hides the size fields. Both handlers
' share stroka and stolbec, so a menu click acts on the cell recorded by the last mouse press.
' ComboBox5 holds text variants that the add, remove and save buttons edit, with ind tracking the
' selected entry. Two menu items add and remove DataGridView3 rows, and stroka1 names the row to
' remove.
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports AxAcroPDFLib
Imports AcroPDFLib
Imports System.data.Oledb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports txt = DocumentFormat.OpenXml.Drawing.Text

Partial Public Class Кабель_каталог
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' Row and column of the DataGridView2 cell last pressed; ContextMenuStrip1_Click writes the
    ''' chosen item into column 1 of this row.
    ''' </summary>
    Public stroka As Integer
    Public stolbec As Integer

    ''' <summary>
    ''' Each row that has a choice list sets i to 1. If no branch does, the menu is cleared and
    ''' detached, so no menu opens on that cell.
    ''' </summary>
    Private Sub DataGridView2_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDown 'контекстное меню
        Try
            ' The row and column are recorded only if selecting the cell succeeds; otherwise the
            ' exception is swallowed and the earlier values remain.
            Me.DataGridView2(e.ColumnIndex, e.RowIndex).Selected = True
            stroka = e.RowIndex
            stolbec = e.ColumnIndex
        Catch ex As Exception
        End Try

        Try
            Dim i As Integer = 0
            ' Row 2 offers the ComboBox3 entries, leaving out the two filter entries that begin
            ' with "!".
            If stolbec = 1 And stroka = 2 Then
                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()

                For ik = 0 To ComboBox3.Items.Count - 1
                    If ComboBox3.Items(ik) <> "!Все" And ComboBox3.Items(ik) <> "!Производитель отсутствует" Then ContextMenuStrip1.Items.Add(ComboBox3.Items(ik))
                Next
                i = 1
            End If

            ' Row 4 takes its values from ComboBox1. Choosing "Плита" or "Труба" here switches the
            ' size-field layout in ContextMenuStrip1_Click.
            If stolbec = 1 And stroka = 4 Then

                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()

                For ik = 0 To ComboBox1.Items.Count - 1
                    If ComboBox1.Items(ik) <> "!Все" Then ContextMenuStrip1.Items.Add(ComboBox1.Items(ik))
                Next
                i = 1
            End If

            ' Row 5 mirrors ComboBox2 without its "!Все" entry.
            If stolbec = 1 And stroka = 5 Then

                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()

                For ik = 0 To ComboBox2.Items.Count - 1
                    If ComboBox2.Items(ik) <> "!Все" Then ContextMenuStrip1.Items.Add(ComboBox2.Items(ik))
                Next
                i = 1
            End If


            ' Row 7 offers a fixed list of units of measure.
            If stolbec = 1 And stroka = 7 Then

                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()

                ContextMenuStrip1.Items.Add("шт.")
                ContextMenuStrip1.Items.Add("м")
                ContextMenuStrip1.Items.Add("м²")
                ContextMenuStrip1.Items.Add("м³")
                ContextMenuStrip1.Items.Add("кг")
                ContextMenuStrip1.Items.Add("компл.")
                i = 1
            End If
            ' Row 0 offers the "^"-separated values stored in column 16 of DataGridView6 at row
            ' INDPOS on Первоначальная_База; for example "a^b" gives two items. If IMAPOS or that
            ' cell is empty, i stays 0 and the menu is detached.
            If stolbec = 1 And stroka = 0 Then

                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()

                If IMAPOS <> "" Then
                    If My.Forms.Первоначальная_База.DataGridView6(16, INDPOS).Value <> "" Then
                        Dim array() As String = My.Forms.Первоначальная_База.DataGridView6(16, INDPOS).Value.ToString.Split("^")

                        For ik = 0 To array.Length - 1
                            ContextMenuStrip1.Items.Add(array(ik))
                        Next
                        i = 1
                    End If
                End If
            End If

            ' Row 8 collects each distinct non-empty value of column 11 across every DataGridView6
            ' row.
            If stolbec = 1 And stroka = 8 Then

                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()

                For ro = 0 To My.Forms.Первоначальная_База.DataGridView6.Rows.Count - 1
                    If My.Forms.Первоначальная_База.DataGridView6(11, ro).Value <> "" Then
                        ' The inner loop adds a value only after checking it against the last
                        ' existing item. Example: for the values A, B, A, the first A is added, B
                        ' is added, and the second A is skipped, leaving A, B.
                        If ContextMenuStrip1.Items.Count = 0 Then ContextMenuStrip1.Items.Add(My.Forms.Первоначальная_База.DataGridView6(11, ro).Value)
                        For ik = 0 To ContextMenuStrip1.Items.Count - 1
                            If ContextMenuStrip1.Items(ik).Text = My.Forms.Первоначальная_База.DataGridView6(11, ro).Value Then Exit For
                            If ik = ContextMenuStrip1.Items.Count - 1 Then ContextMenuStrip1.Items.Add(My.Forms.Первоначальная_База.DataGridView6(11, ro).Value)
                        Next
                    End If
                Next
                i = 1
            End If

            ' Detaching the menu stops a list built for an earlier row from appearing on a cell
            ' that has no choices.
            If i = 0 Then
                ContextMenuStrip1.Items.Clear()
                DataGridView2.ContextMenuStrip = Nothing
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ContextMenuStrip1_Click(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Try
            ' Row 0 is excluded here, so choosing from its menu leaves the grid unchanged.
            If stroka <> 0 Then Me.DataGridView2(1, stroka).Value = e.ClickedItem.Text
            Dim AZ As String = e.ClickedItem.Text
            Try
                ' Only row 4 changes the layout. Плита shows three length fields reset to "0" and
                ' hides Label20 and TextBox6.
                If stroka = 4 Then
                    If AZ = "Плита" Then
                        Label10.Visible = True
                        Label11.Visible = True
                        Label12.Visible = True

                        TextBox3.Visible = True
                        TextBox4.Visible = True
                        TextBox5.Visible = True

                        Label20.Visible = False
                        TextBox6.Visible = False

                        TextBox3.Text = "0"
                        TextBox4.Text = "0"
                        TextBox5.Text = "0"

                        Label10.Text = "L1, мм"
                        Label11.Text = "L2, мм"
                        Label12.Text = "L3, мм"
                    End If
                    ' Труба shows all four fields but resets only TextBox3 and TextBox4, so
                    ' TextBox5 keeps its earlier text.
                    If AZ = "Труба" Then
                        Label10.Visible = True
                        Label11.Visible = True
                        Label12.Visible = True

                        TextBox3.Visible = True
                        TextBox4.Visible = True
                        TextBox5.Visible = True

                        Label20.Visible = True
                        TextBox6.Visible = True

                        TextBox3.Text = "0"
                        TextBox4.Text = "0"

                        Label10.Text = "D, мм"
                        Label11.Text = "S, мм"
                        Label12.Text = "SN, кН/м²"
                    End If
                    ' Any other value hides every size field and label.
                    If AZ <> "Плита" And AZ <> "Труба" Then
                        Label10.Visible = False
                        Label11.Visible = False
                        Label12.Visible = False
                        Label20.Visible = False
                        TextBox3.Visible = False
                        TextBox4.Visible = False
                        TextBox5.Visible = False
                        TextBox6.Visible = False
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' If the typed text is already in the list, an empty entry is added and the text
            ' cleared instead of a duplicate.
            If ComboBox5.Items.Contains(ComboBox5.Text) Then
                ComboBox5.Items.Add("")
                ComboBox5.Text = ""
            Else
                ComboBox5.Items.Add(ComboBox5.Text)
            End If
            Try
                ' Equal bounds make rng.Next return that bound, so the form always gets 2000 and a
                ' height of 100.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Вариант добавлен!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ' With nothing selected, SelectedIndex is -1, so RemoveAt throws and the outer Catch
            ' skips the toast.
            ComboBox5.Items.RemoveAt(ComboBox5.SelectedIndex)
            ' Selecting index 0 after a removal keeps ind pointing at an existing item through
            ' SelectedIndexChanged.
            If ComboBox5.Items.Count = 0 Then ComboBox5.Text = "" Else ComboBox5.SelectedIndex = 0
            Try
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Вариант удален!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Row of DataGridView3 last pressed, used by ToolStripMenuItem3_Click as the row to delete.
    ''' </summary>
    Public stroka1 As Integer
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            ' Overwrites the item whose index SelectedIndexChanged last stored in ind with the
            ' current combo text.
            ComboBox5.Items(ind) = ComboBox5.Text
            Try
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Вариант сохранен!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Try
            ' Keeps ind in step with the selection so Button4 knows which entry to replace.
            ind = ComboBox5.SelectedIndex
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Try
            Me.DataGridView3.Rows.Add()
            ' Both cells of the new row start empty. Clearing the current cell and selection
            ' afterwards leaves no cell active.
            Me.DataGridView3.Item(0, Me.DataGridView3.RowCount - 1).Value = ""
            Me.DataGridView3.Item(1, Me.DataGridView3.RowCount - 1).Value = ""
            Me.DataGridView3.CurrentCell = Nothing
            Me.DataGridView3.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView3_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseDown
        Try
            Me.DataGridView3.ClearSelection()
            ' Selection is cleared first so that only the pressed cell stays highlighted.
            Me.DataGridView3.Item(e.ColumnIndex, e.RowIndex).Selected = True
            stroka1 = e.RowIndex
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Try
            ' Removes the row recorded by the last mouse press; if that row no longer exists, the
            ' exception is swallowed.
            Me.DataGridView3.Rows.RemoveAt(stroka1)
            Me.DataGridView3.CurrentCell = Nothing
            Me.DataGridView3.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub

End Class

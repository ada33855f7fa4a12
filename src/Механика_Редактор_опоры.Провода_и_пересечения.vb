' Manages two grids of a support editor: a list of wires and a list of crossings with other
' objects. Adding a wire fills row 0's combo list from Механика.DataGridView81 and builds later
' rows from row 0. Adding a crossing writes a fixed set of default cells: column 6 depends on the
' shared PROEKT value, and column 8 holds a type code. A click in column 10 deletes a crossing,
' and typing in columns 3 to 9 goes through a per-character filter. Most steps run inside empty
' Catch blocks, so a failure stops the work where it happened and shows no message.
Imports System.Text.RegularExpressions
Partial Public Class Механика_Редактор_опоры
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one wire row with an empty column 1 and "0" in columns 2 and 3, shows a notice, then
    ''' clears the selection.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            ' An empty grid gets a fresh row whose column 0 combo list is filled here. The list is
            ' read only at this moment, so later changes to Механика.DataGridView81 do not reach
            ' it through this method.
            If DataGridView51.RowCount = 0 Then
                DataGridView51.Rows.Add()
                DataGridView51.Item(1, DataGridView51.RowCount - 1).Value = ""
                DataGridView51.Item(2, DataGridView51.RowCount - 1).Value = "0"
                DataGridView51.Item(3, DataGridView51.RowCount - 1).Value = "0"
                ' The cast expects column 0 to be a combo cell. If it is not, the cast throws
                ' after the row has been added, and the outer Catch ends the method before the
                ' notice and the selection reset.
                Dim val As DataGridViewComboBoxCell = CType(DataGridView51.Item(0, 0), DataGridViewComboBoxCell)
                For i As Integer = 0 To Механика.DataGridView81.RowCount - 1
                    ' Each entry is the source row's column 1 text plus its 1-based position, so
                    ' entries stay distinct even when names repeat. For example, a first-row value
                    ' "X" becomes "X - №1".
                    val.Items.Add(Механика.DataGridView81.Item(1, i).Value + " - №" + CStr(i + 1))
                Next
            Else
                ' Further rows are built from row 0 with AddCopy instead of Add, so row 0 is their
                ' template. The defaults below are then written into the new last row.
                DataGridView51.Rows.AddCopy(0)
                DataGridView51.Item(1, DataGridView51.RowCount - 1).Value = ""
                DataGridView51.Item(2, DataGridView51.RowCount - 1).Value = "0"
                DataGridView51.Item(3, DataGridView51.RowCount - 1).Value = "0"
            End If
            Try
                ' A failure to create or show the notice is swallowed here, so the row stays added
                ' and the selection is still cleared below.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Провод добавлен!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception
            End Try
            ' Clearing the current cell and the selection leaves no row highlighted, so the new
            ' row does not appear selected or open for editing.
            DataGridView51.CurrentCell = Nothing
            DataGridView51.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        ' Passes this form's own combo box and crossing grid to the shared routine.
        DOBPERESECH(ComboBox6, DataGridView51R)
    End Sub

    ''' <summary>
    ''' Adds one crossing row for the object named in ComboBox6. Text that matches none of the seven
    ''' names adds nothing and shows no message. Механика's own ComboBox6 and DataGridView51R come here too.
    ''' </summary>
    Friend Sub DOBPERESECH(ComboBox6 As ComboBox, DataGridView51R As DataGridView)
        Try
            ' In VB, comparing a String with Nothing treats Nothing as an empty string, so both
            ' tests catch the same empty text. The method stops before any row is added.
            If ComboBox6.Text = "" Or ComboBox6.Text = Nothing Then
                MsgBox("Выберите объект пересечения", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' Each object type has its own block, and the names are distinct, so at most one block
            ' runs per call. Every block writes the type name to column 0, blanks columns 1, 7 and
            ' 9, leaves column 2 untouched, and puts a type code in column 8.
            If ComboBox6.Text = "Автодорога" Then
                DataGridView51R.Rows.Add()
                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Автодорога"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = "0"
                ' Column 6 is chosen by PROEKT from 1 to 8: "7" for 1 to 5, "8" for 6, "8,5" for 7
                ' and "9,5" for 8. Any other PROEKT leaves column 6 unset. The values are strings
                ' with a comma as the decimal separator, the same form the column 3 to 9 filter
                ' lets through.
                If PROEKT = 1 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                End If
                If PROEKT = 2 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                End If
                If PROEKT = 3 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                End If
                If PROEKT = 4 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                End If
                If PROEKT = 5 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                End If
                If PROEKT = 6 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "8"
                End If
                If PROEKT = 7 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "8,5"
                End If
                If PROEKT = 8 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "9,5"
                End If
                ' Type code 0. The later blocks use 1 to 6 in the order they appear.
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""

                ' The grid is reset before the notice, so it shows no selection even if the notice
                ' fails.
                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()

                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception
                End Try
            End If
            'Железная дорога
            If ComboBox6.Text = "Железная дорога" Then
                DataGridView51R.Rows.Add()
                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Железная дорога"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = "0"
                ' This type gets "7,5" for PROEKT 1 to 5, then "8,5", "9" and "9,5" for 6, 7 and
                ' 8. For example, PROEKT 7 yields "9".
                If PROEKT = 1 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                End If
                If PROEKT = 2 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                End If
                If PROEKT = 3 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                End If
                If PROEKT = 4 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                End If
                If PROEKT = 5 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                End If
                If PROEKT = 6 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "8,5"
                End If
                If PROEKT = 7 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "9"
                End If
                If PROEKT = 8 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "9,5"
                End If
                ' Type code 1.
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "1"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""

                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception
                End Try
            End If
            'Река
            If ComboBox6.Text = "Река" Then
                DataGridView51R.Rows.Add()
                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Река"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = "0"
                ' This type gets "6" for PROEKT 1 to 5, then "7", "7,5" and "8" for 6, 7 and 8.
                ' For example, PROEKT 8 yields "8".
                If PROEKT = 1 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "6"
                End If
                If PROEKT = 2 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "6"
                End If
                If PROEKT = 3 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "6"
                End If
                If PROEKT = 4 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "6"
                End If
                If PROEKT = 5 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "6"
                End If
                If PROEKT = 6 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                End If
                If PROEKT = 7 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                End If
                If PROEKT = 8 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "8"
                End If
                ' Type code 2.
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "2"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""

                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception
                End Try
            End If
            'ЛЭП
            If ComboBox6.Text = "ЛЭП" Then
                DataGridView51R.Rows.Add()
                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "ЛЭП"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                ' For this type, column 5 is blanked and that one cell is made ReadOnly, so the
                ' user cannot fill it. Rows of other types keep column 5 editable.
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).ReadOnly = True
                ' This type steps in whole numbers: "2" for PROEKT 1 to 3, "3" for 4 and 5, "4"
                ' for 6, and "5" for 7 and 8.
                If PROEKT = 1 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "2"
                End If
                If PROEKT = 2 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "2"
                End If
                If PROEKT = 3 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "2"
                End If
                If PROEKT = 4 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "3"
                End If
                If PROEKT = 5 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "3"
                End If
                If PROEKT = 6 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "4"
                End If
                If PROEKT = 7 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "5"
                End If
                If PROEKT = 8 Then
                    DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "5"
                End If
                ' Type code 3.
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "3"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""

                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()


                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception
                End Try
            End If
            'Линия связи
            If ComboBox6.Text = "Линия связи" Then
                DataGridView51R.Rows.Add()
                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Линия связи"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                ' Column 5 is blanked and locked here the same way as for ЛЭП.
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).ReadOnly = True
                ' This type has no PROEKT lookup: column 6 is always blank, and column 8 holds
                ' code 4.
                DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "4"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""

                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()


                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception
                End Try
            End If
            'Подземный кабель связи
            If ComboBox6.Text = "Подземный кабель связи" Then
                DataGridView51R.Rows.Add()
                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Подземный кабель связи"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                ' Column 5 is locked and column 6 left blank, as for Линия связи. The type code is
                ' 5.
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).ReadOnly = True
                DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "5"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""

                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception
                End Try
            End If
            'Прочее
            If ComboBox6.Text = "Прочее" Then
                DataGridView51R.Rows.Add()
                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Прочее"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                ' Unlike the three line types, this one keeps column 5 as an editable "0". It
                ' leaves column 6 blank and uses code 6.
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "6"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""

                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Column 10 acts as the delete button. A header click reports row -1, RemoveAt throws, and the
    ''' outer Catch swallows the exception, so nothing is removed. The grid is the sender (here or Механика's).
    ''' </summary>
    Friend Sub DataGridView51R_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView51R.CellClick
        Dim DataGridView51R As DataGridView = sender
        Try
            ' Any row's column 10 cell deletes that row at once, with no confirmation. Clicks in
            ' other columns do nothing here.
            If e.ColumnIndex = 10 Then
                ' Removal shifts the rows below up by one, so their indices change. The notice and
                ' the selection reset run only after a successful removal.
                DataGridView51R.Rows.RemoveAt(e.RowIndex)
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Пересечение удалено!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception
                End Try
                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Attaches the numeric filter only when an edit starts in columns 3 to 9. The same editing
    ''' control can be reused later for other columns, so the handler checks the column again.
    ''' The grid is the sender (here or Механика's).
    ''' </summary>
    Sub editStart3(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView51R.EditingControlShowing
        Dim DataGridView51R As DataGridView = sender
        Try
            ' Guards against an empty grid. A null CurrentCell still throws on the next line and
            ' is caught, leaving no handler attached.
            If DataGridView51R.RowCount > 0 Then
                ' And evaluates both comparisons, and the test accepts columns 3 through 9. Column
                ' 2, which crossings leave untouched, and column 10, the delete column, are never
                ' filtered.
                If DataGridView51R.CurrentCell.ColumnIndex > 2 And DataGridView51R.CurrentCell.ColumnIndex < 10 Then
                    ' Removing before adding keeps exactly one subscription. This event fires at
                    ' every edit start, so without the removal a reused control would run the
                    ' filter once for each earlier edit. Removing a handler that is not attached
                    ' does nothing.
                    RemoveHandler DataGridView51R.EditingControl.TextChanged, AddressOf CellEditing3
                    AddHandler DataGridView51R.EditingControl.TextChanged, AddressOf CellEditing3
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Sub CellEditing3(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The grid (here or Механика's) is the editing control's. The cast throws for a non-text
            ' editing control. The Catch then leaves the text as it is.
            Dim DataGridView51R = CType(sender, DataGridViewTextBoxEditingControl).EditingControlDataGridView, f = DataGridView51R.FindForm()
            If DataGridView51R.CurrentCell.ColumnIndex > 2 And DataGridView51R.CurrentCell.ColumnIndex < 10 Then
                Dim ctlEdit As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                ' The class matches any character that is not a digit, a comma or a hyphen, so
                ' letters, spaces and dots are removed. The filter works per character and does
                ' not check where commas or hyphens stand; for example, "1,2-" stays as it is.
                Dim pattern As String = "[^0-9,-]"
                ' When the text holds only allowed characters, nothing changes and no message is
                ' shown.
                If Regex.IsMatch(ctlEdit.Text, pattern) Then
                    ' The caret position is worked out from the original text before Text is
                    ' replaced, because assigning Text moves the caret.
                    Dim selstart As Integer = Regex.Replace(ctlEdit.Text.Substring(0, ctlEdit.SelectionStart), pattern, "").Length
                    ' Assigning Text raises TextChanged again and re-enters this handler. The
                    ' cleaned text no longer matches the pattern, so the nested call changes
                    ' nothing, and the re-entry goes only one level deep.
                    ctlEdit.Text = Regex.Replace(ctlEdit.Text, pattern, "")
                    ' The caret moves back by the number of rejected characters that stood before
                    ' it. For example, typing "." into "12|" gives "12" with the caret at 2.
                    ctlEdit.SelectionStart = selstart

                    ' Half the form's height and width are rounded by CInt and passed with f as
                    ' position arguments to the call below. For example, a 601-pixel height gives
                    ' 300.5, which banker's rounding turns into 300.
                    Dim rndHight As Integer = CInt(f.Height / 2)
                    Dim rndwidth As Integer = CInt(f.Width / 2)

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    ' The last argument is 3000, and the same title and colours are set again on
                    ' every rejected keystroke.
                    Tt.Show("Введите целое число (с запятой)!!!", f, rndwidth, rndHight, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class

' Highlights work-list rows under the mouse and opens the settings dialog with the list of
' sections. The toolbar handler fills the dialog's grid in one of two ways. If PRAZDELV is empty,
' it scans DataGridView2 and DataGridView10K for section names. Otherwise it replays the list from
' PRAZDELV and PRAZDELVgot, two caret-joined strings whose elements line up by position with the
' grid's second and third columns. A scan that fails clears both strings, so the next click scans
' again instead of reusing a partial list.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.html.simpleparser
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports VB = Microsoft.VisualBasic


Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every mouse move over the grid and paints the whole row under the pointer green with
    ''' white text, one cell at a time.
    ''' </summary>
    Private Sub DataGridView5_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView5.CellMouseMove
        Try
            ' A value of -1 means the pointer is over a header, which has no row to paint.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For j As Integer = 0 To DataGridView5.ColumnCount - 1
                    ' Cells already coloured yellow or light red (255,192,192) keep their colour.
                    ' Only the other cells in the row turn green.
                    If DataGridView5.Item(j, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView5.Item(j, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView5.Item(j, e.RowIndex).Style.BackColor = Color.ForestGreen
                        DataGridView5.Item(j, e.RowIndex).Style.ForeColor = Color.White

                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets the dialog's sort combo boxes, fills its section grid and shows it modally. Errors are
    ''' reported in a critical message box.
    ''' </summary>
    Private Sub ToolStripButton65_Click(sender As Object, e As EventArgs) Handles ToolStripButton65.Click
        'Настройки
        Dim scanning As Boolean = False
        Try
            ' The grid must start empty. Both branches below add rows and address them by index
            ' starting from row 0.
            Form2_Настройки.DataGridView1.RowCount = 0
            ' A flag value of "1" selects the second entry; any other value selects the first.
            If PSORTV1 = "1" Then
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 0
            End If

            If PSORTV2 = "1" Then
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 0
            End If
            DataGridView2.CurrentCell = Nothing
            DataGridView10K.CurrentCell = Nothing
            ' An empty PRAZDELV means no section list has been built yet, so one is gathered from
            ' the grids.
            If PRAZDELV = "" Then
                ' Marks that the cached strings are only partly built. The handler clears them if
                ' the scan throws.
                scanning = True
                '//Проверка разделов второго датагрида
                PRAZDELV = "!Раздел отсутствует"
                PRAZDELVgot = ""
                Form2_Настройки.DataGridView1.Rows.Add()
                Form2_Настройки.DataGridView1.Item(0, 0).Value = "1"
                Form2_Настройки.DataGridView1.Item(1, 0).Value = "!Раздел отсутствует"
                Form2_Настройки.DataGridView1.Item(2, 0).Value = ""
                For j As Integer = 0 To DataGridView2.Rows.Count - 1
                    ' Only rows whose column 2 is neither "0" nor empty are scanned. Column 8 must
                    ' also hold data.
                    If DataGridView2.Item(2, j).Value <> "0" And DataGridView2.Item(2, j).Value <> "" Then
                        If DataGridView2.Item(8, j).Value <> "" And DataGridView2.Item(8, j).Value <> "0" Then
                            Dim SS As String() = DataGridView2.Item(8, j).Value.ToString.Split("*"c)
                            ' Column 8 holds groups of four "*"-separated fields, and the fourth
                            ' field of each group is a section name. For example, 8 fields give nn
                            ' = 1, so indices 3 and 7 are read. With 6 fields nn = 0.5 and only
                            ' index 3 is read. With 2 fields nn = -0.5 and the loop does not run.
                            Dim nn As Double = (SS.Length / 4) - 1
                            For h As Double = 0 To nn
                                If SS(CInt(h * 4 + 3)) <> "" Then
                                    Dim n1 As Integer = 0
                                    ' A linear search of column 1 keeps each section name in the
                                    ' grid only once.
                                    For n As Integer = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                        If Form2_Настройки.DataGridView1.Item(1, n).Value = SS(CInt(h * 4 + 3)) Then
                                            n1 = 1
                                            Exit For
                                        End If
                                    Next
                                    If n1 = 0 Then
                                        Form2_Настройки.DataGridView1.Rows.Add()
                                        ' The row number is the new RowCount, so numbering stays
                                        ' 1-based and continuous after the placeholder row.
                                        Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                        Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = SS(CInt(h * 4 + 3))
                                        Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = SS(CInt(h * 4 + 3))
                                        ' Each new name is appended to both strings at once, so
                                        ' the element at index i in each string matches grid row
                                        ' i.
                                        PRAZDELV = PRAZDELV & "^" & SS(CInt(h * 4 + 3))
                                        PRAZDELVgot = PRAZDELVgot & "^" & SS(CInt(h * 4 + 3))
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
                '//Проверка разделов второго датагрида
                '//Проверка разделов третьего датагрида
                For j As Integer = 0 To DataGridView10K.Rows.Count - 1
                    ' Rows with a "0" or empty column 4, or an empty column 5, are skipped. Column
                    ' 5 holds "^"-separated records of "*"-separated fields.
                    If DataGridView10K.Item(4, j).Value <> "0" And DataGridView10K.Item(4, j).Value <> "" Then
                        If DataGridView10K.Item(5, j).Value <> Nothing And DataGridView10K.Item(5, j).Value <> "" Then
                            ' Rows of this type keep the section name in field 6 and the flag in
                            ' field 5. Other rows use field 9 for the name, field 7 for the flag
                            ' and field 8 for the type.
                            If DataGridView10K.Item(1, j).Value = "Закрытый переход" Then
                                Dim VV1 As String() = DataGridView10K.Item(5, j).Value.ToString.Split("^"c)
                                For h As Integer = 0 To VV1.Length - 1
                                    Dim II As String() = VV1(h).Split("*"c)
                                    ' A record counts only if it names a section, its flag is "1",
                                    ' and its type is not "Кабель". A record with fewer fields
                                    ' than the index read throws, which takes the catch path and
                                    ' clears the strings.
                                    If II(6) <> "" And II(5) = "1" And II(7) <> "Кабель" Then
                                        Dim n1 As Integer = 0
                                        For n As Integer = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                            If Form2_Настройки.DataGridView1.Item(1, n).Value = II(6) Then
                                                n1 = 1
                                                Exit For
                                            End If
                                        Next
                                        If n1 = 0 Then
                                            Form2_Настройки.DataGridView1.Rows.Add()
                                            Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                            Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = II(6)
                                            Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = II(6)
                                            PRAZDELV = PRAZDELV & "^" & II(6)
                                            PRAZDELVgot = PRAZDELVgot & "^" & II(6)
                                        End If
                                    End If
                                Next
                            Else
                                '\\Проверка разделов абонентских
                                Dim VV1 As String() = DataGridView10K.Item(5, j).Value.ToString.Split("^"c)
                                For h As Integer = 0 To VV1.Length - 1
                                    Dim II As String() = VV1(h).Split("*"c)
                                    If II(9) <> "" And II(7) = "1" And II(8) <> "Кабель" Then
                                        Dim n1 As Integer = 0
                                        For n As Integer = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                            If Form2_Настройки.DataGridView1.Item(1, n).Value = II(9) Then
                                                n1 = 1
                                                Exit For
                                            End If
                                        Next
                                        If n1 = 0 Then
                                            Form2_Настройки.DataGridView1.Rows.Add()
                                            Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                            Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = II(9)
                                            Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = II(9)
                                            PRAZDELV = PRAZDELV & "^" & II(9)
                                            PRAZDELVgot = PRAZDELVgot & "^" & II(9)
                                        End If
                                    End If
                                Next
                                '\\Проверка разделов абонентских
                            End If
                        End If
                    End If
                Next
                '//Проверка разделов третьего датагрида
                scanning = False
            Else
                ' Replays the cached list. Element j of each split becomes row j, so the two
                ' strings must have the same number of elements.
                Dim HH1 As String() = PRAZDELV.Split("^"c)
                Dim HH2 As String() = PRAZDELVgot.Split("^"c)
                For j As Integer = 0 To HH1.Length - 1
                    Form2_Настройки.DataGridView1.Rows.Add()
                    Form2_Настройки.DataGridView1.Item(0, j).Value = CStr(j + 1)
                    Form2_Настройки.DataGridView1.Item(1, j).Value = HH1(j)
                    Form2_Настройки.DataGridView1.Item(2, j).Value = HH2(j)
                Next
            End If
            ' VID is set before ShowDialog so the dialog can use it once it opens. The dialog is
            ' modal and owned by this form.
            Form2_Настройки.VID = 4
            Form2_Настройки.ShowDialog(Me)
        Catch ex As Exception
            ' The flag is already false once the scan has finished. An error from the dialog
            ' itself therefore keeps the built list.
            If scanning Then
                PRAZDELV = ""
                PRAZDELVgot = ""
            End If
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class

' Loads a saved electrical calculation from a chosen Word .docx into the form's grid and into the
' shared Tablica array. After the user confirms, GetPropertyFromDocument reads two values from the
' file. One must equal a fixed marker string, and the other holds '#'-separated fields. The first
' four fields fill header controls, and the rest fill DataGridView1 at 19 per row; rows after the
' first are also copied into page 0 of Tablica. The first row is then set up as the editable start
' row, computed columns are cleared, the page selector is reset, and RasEl, chep and kol are
' updated for the code that runs the calculation.
Option Explicit On
Imports System
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Data.SqlServerCe
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Drawing.Printing
Imports System.Math
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml
Imports System.Management
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Web
Imports System.ComponentModel

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripButton37_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton37.Click
        Try
            Dim result1 As MsgBoxResult
            result1 = MsgBox("Вы уверены, что хотите загрузить электрический РАСЧЕТ в таблицу???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            ' With YesNoCancel only Yes, No or Cancel can come back, so the Else branch is the
            ' path taken on Yes.
            If result1 = MsgBoxResult.No Or result1 = MsgBoxResult.Cancel Or result1 = MsgBoxResult.Abort Or result1 = MsgBoxResult.Ignore Then
            Else
                Dim Otkr As New OpenFileDialog() With {.Multiselect = False, .Filter = "Выбери расчет Word|*.docx"}
                Dim SetB As String
                If (Otkr.ShowDialog() = DialogResult.OK) Then
                    Dim BSCH As String = ""
                    Dim VER As String = ""
                    ' BSCH and VER start empty, so if the call leaves them unchanged the marker
                    ' check below fails and nothing is loaded.
                    GetPropertyFromDocument(Otkr.FileName, BSCH, VER)
                    If VER = "Электрический расчет" Then
                    Else
                        MsgBox("Вы выбрали не файл с электрическим расчетом!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        ' Exit Try skips to the end of the outer Try, where the grid is made
                        ' visible again.
                        Exit Try
                    End If
                    SetB = BSCH
                    If SetB <> "" Then
                        ' Empty pieces are kept, so field positions stay fixed even when a value
                        ' is blank.
                        Dim polyaRascheta() As String = SetB.Split("#")
                        Try
                            Try
                                ComboBox8.Items.Clear() 'Выбор страницы
                                ' Clears every page and slot of Tablica in the index ranges used
                                ' here, so no row from an earlier load survives; any exception is
                                ' swallowed and loading continues.
                                For i = 0 To 1000
                                    For j = 0 To 10
                                        For ff = 0 To 17
                                            Tablica(i, j, ff) = ""
                                        Next
                                    Next
                                Next
                            Catch ex As Exception
                            End Try

                            DataGridView1.Rows.Clear()
                            ' The grid stays hidden while rows are filled and styled; every exit
                            ' path below shows it again.
                            DataGridView1.Visible = False
                            ' RasEl stays 0 while the grid is being rebuilt and is set to 1 only
                            ' after the rows and styling are in place.
                            RasEl = 0
                            Button1.Text = "РАСЧЕТ"
                            Button1.BackColor = System.Drawing.Color.Yellow

                        Catch ex As Exception
                        End Try
                        Dim KolChast As Integer = 0
                        Try
                            ' VB "\" divides as integers and drops any remainder. For example, 61
                            ' fields give (61 - 4) \ 19 = 3 rows. Leftover fields after the last
                            ' whole row are ignored. Fewer than four fields give zero rows.
                            KolChast = (polyaRascheta.Length - 4) \ 19
                        Catch
                            MsgBox("Вы выбрали не файл с электрическим расчетом!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            DataGridView1.Visible = True
                            Exit Sub
                        End Try
                        ' Adding rows this way gives each one the grid's 19 existing columns,
                        ' which the copy loop below fills by index.
                        DataGridView1.RowCount = KolChast

                        Dim numl As Integer = 0
                        ' Fields 0 to 3 are the header values, so row data starts at field 4. Row
                        ' indx reads fields 4 + 19*indx through 22 + 19*indx; for example, row 1
                        ' reads fields 23 to 41.
                        numl = 4
                        For indx = 0 To DataGridView1.RowCount - 1 Step 1
                            For jj = 0 To 18 Step 1
                                DataGridView1.Item(jj, indx).Value = polyaRascheta(numl)
                                numl += 1
                            Next
                            ' Row 0 is the start row and is kept only in the grid. Each later row
                            ' goes to page 0 of Tablica. Slots 0 to 7 and 13 take the column of
                            ' the same number, slot 14 takes column 18, slots 16 and 17 take
                            ' columns 9 and 10, and slots 8 and 15 are blanked.
                            If indx <> 0 Then
                                Tablica(indx, 0, 15) = ""
                                Tablica(indx, 0, 14) = DataGridView1.Item(18, indx).Value
                                Tablica(indx, 0, 0) = DataGridView1.Item(0, indx).Value
                                Tablica(indx, 0, 3) = DataGridView1.Item(3, indx).Value
                                Tablica(indx, 0, 8) = ""
                                Tablica(indx, 0, 4) = DataGridView1.Item(4, indx).Value
                                Tablica(indx, 0, 1) = DataGridView1.Item(1, indx).Value
                                Tablica(indx, 0, 2) = DataGridView1.Item(2, indx).Value
                                Tablica(indx, 0, 5) = DataGridView1.Item(5, indx).Value
                                Tablica(indx, 0, 6) = DataGridView1.Item(6, indx).Value
                                Tablica(indx, 0, 13) = DataGridView1.Item(13, indx).Value
                                Tablica(indx, 0, 7) = DataGridView1.Item(7, indx).Value
                                Tablica(indx, 0, 16) = DataGridView1.Item(9, indx).Value
                                Tablica(indx, 0, 17) = DataGridView1.Item(10, indx).Value
                            End If
                        Next
                        ' The header fields are assigned after the grid is filled and come from
                        ' the first four split pieces.
                        TextBox12.Text = polyaRascheta(0)
                        ComboBox7.Text = polyaRascheta(1)
                        ComboBox5.Text = polyaRascheta(2)
                        TextBox57.Text = polyaRascheta(3)


                        Try
                            DataGridView1.Columns(3).ReadOnly = False
                            ' After a load, only page "1" and the "Все" entry are offered, and
                            ' chep records the selected page text.
                            ComboBox8.Items.Add("1")
                            ComboBox8.Text = "1"
                            ComboBox8.Items.Add("Все")

                            chep = ComboBox8.Text

                            RasEl = 1
                            ' Row 0 is marked yellow across columns 0 to 11 and 13, so it stands
                            ' apart from the data rows.
                            DataGridView1.Rows(0).Cells(0).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(1).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(2).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(3).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(4).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(5).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(6).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(7).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(8).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(9).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(10).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView1.Rows(0).Cells(11).Style.BackColor = System.Drawing.Color.Yellow

                            ' Columns 12 and 14 become read-only for all rows, then row 0's cells
                            ' are reopened. Only the start row's initial short-circuit current
                            ' (kA) and initial voltage loss (%) can be typed.
                            DataGridView1.Columns(12).ReadOnly = True
                            DataGridView1.Rows(0).Cells(12).Style.BackColor = System.Drawing.Color.White
                            DataGridView1.Rows(0).Cells(12).ReadOnly = False
                            DataGridView1.Rows(0).Cells(12).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView1.Rows(0).Cells(12).ToolTipText = "Начальное значение тока КЗ, кА"
                            DataGridView1.Columns(14).ReadOnly = True
                            DataGridView1.Rows(0).Cells(14).Style.BackColor = System.Drawing.Color.White
                            DataGridView1.Rows(0).Cells(14).ReadOnly = False
                            DataGridView1.Rows(0).Cells(14).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView1.Rows(0).Cells(14).ToolTipText = "Начальное значение потери напряжения, %"
                            DataGridView1.Rows(0).Cells(13).Style.BackColor = System.Drawing.Color.Yellow

                            GroupBox5.Visible = True
                            Button3.BackColor = System.Drawing.Color.Green

                            Button1.Text = "РАСЧЕТ"
                            Button1.BackColor = System.Drawing.Color.Yellow
                            ' Starts at 1 to skip the start row. Rows with a non-empty column 1
                            ' are tinted light green, and every data row has result columns 11 to
                            ' 14 cleared, so the loaded rows carry no results until the
                            ' calculation is run again.
                            For i = 1 To DataGridView1.Rows.Count - 1
                                If DataGridView1.Rows(i).Cells(1).Value <> "" Then
                                    DataGridView1.Rows(i).Cells(0).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(1).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(2).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(3).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(4).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(5).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(6).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(7).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(8).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(9).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(10).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(11).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(12).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(13).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(14).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(15).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(16).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(17).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(i).Cells(18).Style.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                                End If
                                DataGridView1.Rows(i).Cells(11).Value = ""
                                DataGridView1.Rows(i).Cells(12).Value = ""
                                DataGridView1.Rows(i).Cells(13).Value = ""
                                DataGridView1.Rows(i).Cells(14).Value = ""
                            Next
                            ' kol counts all grid rows, including the start row.
                            kol = DataGridView1.RowCount
                        Catch ex As Exception
                        End Try
                        Try
                            ' Random.Next with equal bounds returns that bound, so the toast
                            ' always gets 2000 and, below, a height of 100.
                            Dim NumberOfConcurrentMessages As Integer = rng.Next(2000, 2000)
                            Dim Toast As New ToastForm(NumberOfConcurrentMessages, "Выполнено!!!")
                            Toast.Height = rng.Next(100, 100)
                            Toast.Show()
                        Catch ex As Exception
                        End Try
                    Else
                        ' Reached when the property text is empty, so there are no fields to load.
                        MsgBox("Вы выбрали не файл с электрическим расчетом!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Try
                    End If
                End If
            End If


        Catch ex As Exception
            ' Any other exception in the load shows the same wrong-file message, and the grid is
            ' left in whatever state it reached.
            MsgBox("Вы выбрали не файл с электрическим расчетом!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
        ' Runs on every path except the early Exit Sub, which shows the grid itself before
        ' leaving.
        DataGridView1.Visible = True
    End Sub

End Class

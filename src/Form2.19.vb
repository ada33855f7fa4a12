Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports System.Data.SQLite
Imports System.ComponentModel.Design
Imports System.Drawing.Printing
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing
Imports System.Math


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 2 opens the laying variant list for editing. Column 3 fills the side grid with the
    ''' composition of the clicked route row.
    ''' </summary>
    Private Sub DataGridView10k_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10K.CellClick
        Try
            If e.ColumnIndex = 2 Then
                ' BeginEdit works on the current cell, so the clicked cell must be made current
                ' first.
                Me.DataGridView10K.CurrentCell = Me.DataGridView10K.Item(e.ColumnIndex, e.RowIndex)
                If Not Me.DataGridView10K.CurrentCell.IsInEditMode Then
                    Me.DataGridView10K.BeginEdit(True)
                    ' F4 opens the drop-down list of the cell editor that has just started, so one
                    ' click both selects and opens the laying variant list.
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            If e.ColumnIndex = 3 Then '!!! Состав

                ' The clicked row is kept in Nomerspec, and the closed crossing check below reads
                ' column 1 through it.
                Nomerspec = e.RowIndex
                Try
                    Dim Cotait As String
                    ' Without a laying variant the side panel is collapsed, and nothing in the
                    ' material grid is rebuilt.
                    If DataGridView10K(2, e.RowIndex).Value = "" Or DataGridView10K(2, e.RowIndex).Value = Nothing Then
                        SplitContainer14.Panel2Collapsed = True
                        Try
                            ' Random.Next with equal bounds returns that bound, so the toast
                            ' always gets 2000 and a height of 100.
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите вариант прокладки!!!") With { _
                                .Height = rng.Next(100, 100)}
                            toast.Show()
                        Catch ex As Exception
                        End Try
                        Exit Sub
                    End If
                    Cotait = DataGridView10K(5, e.RowIndex).Value

                    REM!!! СОСТАВ каждой ячейки
                    If (DataGridView10K(1, Nomerspec).Value = "Закрытый переход") Then
                        ' A closed crossing record has no fields for columns 3 and 6, so those
                        ' columns are hidden. Every later field sits one index lower than in the
                        ' other branch, e.g. the unit is mm(3) here and mm(4) there.
                        Try

                            REM Заполнение массива ДОПОЛНИТЕЛЬНЫХ материалов DataGridView30
                            DataGridView30.Visible = True
                            DataGridView100K.Visible = False
                            DataGridView30.Columns(3).Visible = False
                            DataGridView30.Columns(6).Visible = False
                            DataGridView30.RowCount = 0
                            ' Column 5 of the route row holds the composition. Records are
                            ' separated by "^" and fields by "*". An empty string still gives one
                            ' record with one field, which throws on mm(1).
                            Dim ar() As String = Cotait.Split(New Char() {"^"c})
                            Dim painu As String

                            For Each painu In ar

                                REM Форма: пустая, Материал, кол-во, Величина, единица измерения, название нагрузки, коэфф запаса, проверка фильтра, проверка грунта,код нагрузки
                                DataGridView30.Rows.Add()
                                Dim mm() As String = painu.Split(New Char() {"*"c})
                                ' After Rows.Add, RowCount is the 1-based number of the new row.
                                ' For the third record this gives "3".
                                DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = DataGridView30.RowCount.ToString
                                DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = mm(0)
                                DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                If mm(1) = "1" Then
                                    DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                                Else
                                    DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                                End If

                                DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = mm(2)

                                ' Only "м2" and "м3" are turned into superscript units. Any other
                                ' unit is copied as it is.
                                If mm(3) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                                If mm(3) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                                If mm(3) = "м2" = False And mm(3) = "м3" = False Then
                                    DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = mm(3)
                                End If


                                DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = mm(4)
                                DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                If mm(5) = "1" Then
                                    DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                                Else
                                    DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                                End If
                                DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = mm(7)     '!!! будет код типа кабеля
                                ' A record with fewer than 8 fields throws on mm(7) above, and the
                                ' Catch around the whole branch drops that record and every record
                                ' after it. Column 9 gets mm(6) only when there are exactly 8
                                ' fields.
                                If mm.Length = 8 Then
                                    DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = mm(6)
                                Else
                                    DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                                End If
                                ' This Catch is per record, so a failed catalogue lookup leaves
                                ' only this row without its tooltip and columns 12 and 14, and the
                                ' loop goes on.
                                Try
                                    If mm(7) = "Кабель" Then
                                        For i5 = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                                            ' The name must equal catalogue column 1, a space,
                                            ' then column 4. The first match wins. With no match,
                                            ' the tooltip and columns 12 and 14 stay empty.
                                            If mm(0) = Form1.Database1DataSet1.Кабель.Rows(i5)(1) + " " + Form1.Database1DataSet1.Кабель.Rows(i5)(4) Then
                                                DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Form1.Database1DataSet1.Кабель.Rows(i5)(2)
                                                DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(i5)(3).ToString
                                                DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(i5)(5).ToString
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        For i5 = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                            ' For catalogue materials the name is matched against
                                            ' column 1 plus a space plus column 9. The other data
                                            ' comes from columns 2, 12 and 16 of that table.
                                            If mm(0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(9) Then
                                                DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(2)
                                                DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(12).ToString
                                                DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(16).ToString
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                            Try
                                ' The drawing path is put1 joined to column 6. If the load fails
                                ' the picture is cleared, and the combo box is set to index 1
                                ' either way.
                                PictureBox72.Image = System.Drawing.Image.FromFile(put1 + DataGridView10K(6, e.RowIndex).Value)
                                ToolStripComboBox3.SelectedIndex = 1
                            Catch ex As Exception
                                PictureBox72.Image = Nothing
                                ToolStripComboBox3.SelectedIndex = 1
                            End Try

                        Catch ex As Exception

                        End Try
                    Else
                        REM Заполнение массива ДОПОЛНИТЕЛЬНЫХ материалов DataGridView30
                        DataGridView30.Visible = True
                        DataGridView100K.Visible = False
                        ' Columns 3 and 6 must be shown again here, because an earlier closed
                        ' crossing row may have hidden them.
                        DataGridView30.Columns(3).Visible = True
                        DataGridView30.Columns(6).Visible = True
                        DataGridView30.RowCount = 0
                        Dim ar() As String = Cotait.Split(New Char() {"^"c})
                        Dim painu As String

                        For Each painu In ar

                            REM Форма: пустая, Материал, кол-во, Величина, единица измерения, название нагрузки, коэфф запаса, проверка фильтра, проверка грунта,код нагрузки
                            DataGridView30.Rows.Add()
                            Dim mm() As String = painu.Split(New Char() {"*"c})
                            DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = DataGridView30.RowCount.ToString
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = mm(0)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If mm(1) = "1" Then
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(3, DataGridView30.RowCount - 1).Value = mm(2)
                            DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = mm(3)


                            If mm(4) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                            If mm(4) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                            If mm(4) = "м2" = False And mm(4) = "м3" = False Then
                                DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = mm(4)
                            End If
                            DataGridView30.Item(6, DataGridView30.RowCount - 1).Value = mm(5)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = mm(6)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If mm(7) = "1" Then
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = mm(8)     '!!! будет код типа кабеля
                            ' This branch needs at least 9 fields per record, because mm(8) is
                            ' read first. Column 9 gets mm(9) only when there are exactly 10
                            ' fields.
                            If mm.Length = 10 Then
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = mm(9)
                            Else
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                            End If
                            Try
                                If mm(8) = "Кабель" Then
                                    For i5 = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                                        If mm(0) = Form1.Database1DataSet1.Кабель.Rows(i5)(1) + " " + Form1.Database1DataSet1.Кабель.Rows(i5)(4) Then
                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Form1.Database1DataSet1.Кабель.Rows(i5)(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(i5)(3).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(i5)(5).ToString
                                            Exit For
                                        End If
                                    Next
                                Else
                                    For i5 = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                        If mm(0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(9) Then
                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(12).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(16).ToString
                                            Exit For
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                        Try
                            PictureBox72.Image = System.Drawing.Image.FromFile(put1 + DataGridView10K(6, e.RowIndex).Value)
                            ToolStripComboBox3.SelectedIndex = 1
                        Catch ex As Exception
                            PictureBox72.Image = Nothing
                            ToolStripComboBox3.SelectedIndex = 1
                        End Try
                    End If
                    ' The panel is shown only after the grid is filled. Clearing the current cell
                    ' afterwards keeps any row from looking selected.
                    SplitContainer14.Panel2Collapsed = False
                    DataGridView30.CurrentCell = Nothing
                    DataGridView30.ClearSelection()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Nomerspec As Integer
    ''' <summary>
    ''' Clears the whole calculation after the user confirms, and any failure inside is swallowed.
    ''' </summary>
    Private Sub ToolStripButton59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton59.Click
        Try

            Dim str1 As String = "Очистить расчет???"
            Dim firstLine As String
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            firstLine = "Сообщение"
            Dim achet As Microsoft.VisualBasic.MsgBoxResult
            achet = MsgBox(str1, style + vbQuestion + TopMostMsg, firstLine)
            ' With Yes/No/Cancel only Yes gets past this test. Closing the box with its close
            ' button returns Cancel.
            If achet = vbNo Or achet = vbCancel Or achet = vbAbort Or achet = vbIgnore Then
                Exit Sub
            End If

            ' The route rows and material rows are both cleared and the side panel is collapsed,
            ' so no stale composition stays on screen.
            DataGridView10K.RowCount = 0
            SplitContainer14.Panel2Collapsed = True
            DataGridView30.RowCount = 0
            Try
                PRAZDEL = ""
                PRAZDELV = ""
                PRAZDELgot = ""
                PRAZDELVgot = ""
                ' The sort markers go back to "0", not to an empty string.
                PSORT2 = "0"
                PSORTV2 = "0"
                ' Grid 330 is cleared and hidden only if it has rows. An empty grid keeps its
                ' current visibility.
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception
            End Try
            Try
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With { _
                    .Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class

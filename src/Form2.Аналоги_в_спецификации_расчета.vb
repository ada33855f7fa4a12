' Replaces one row of a specification grid with a catalog analog picked from a context menu, and
' checks or unchecks every entry of a checked list box. The clicked menu text is matched against
' each catalog row built as column 1, a space and column 10. The first match fills row stroka10 of
' one of two grids, chosen by VidSPEC: DataGridView130 when it is 3, otherwise DataGridView13.
' Both branches run the same steps on their own grid. Form1's catalog table, VidSPEC and stroka10
' are shared state that this handler reads but never sets.
Imports iTextSharp.text 'это для печати в pdf
Imports iTextSharp.text.pdf 'это для печати в pdf

Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml.Packaging

Imports System.Data.SqlServerCe
Imports Newtonsoft.Json

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


#Region "ДОБАВЛЕНИЕ АНАЛОГОВ В СПЕЦИФИКАЦИИ РЕД 3 или 2"

    ''' <summary>
    ''' Nothing changes unless the user answers Yes. After a Yes the success message appears even
    ''' when no catalog row matched. Any exception not caught by an inner Try is shown as an error
    ''' box and ends the handler.
    ''' </summary>
    Private Sub ContextMenuStrip10_Click(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip10.ItemClicked
        Try

            ' The item with this text acts as the menu's header, so clicking it does nothing.
            If e.ClickedItem.Text = "АНАЛОГИ" Then
                Exit Sub
            End If
            Dim answer As MsgBoxResult = MsgBox("Заменить на аналог???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            Dim BERN As Object = e.ClickedItem.Text
            If answer = MsgBoxResult.Yes Then
                ' Only the value 3 selects DataGridView130. Every other VidSPEC value, including
                ' 2, goes to DataGridView13.
                If VidSPEC = 3 Then

                    ' Rows are scanned in table order. The Exit For at the end of the match stops
                    ' the loop, so when several rows share the same text, only the first is used.
                    For j As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                        If (Form1.Database1DataSet1.Каталог.Rows(j)(1) + " " + Form1.Database1DataSet1.Каталог.Rows(j)(10) = BERN And BERN <> "АНАЛОГИ") Then

                            ' When catalog column 2 has a value, it goes into grid column 1 and
                            ' catalog column 1 moves to grid column 2. Otherwise catalog column 1
                            ' fills grid column 1 and grid column 2 is cleared.
                            If Not Form1.Database1DataSet1.Каталог.Rows(j)(2) Is DBNull.Value AndAlso Form1.Database1DataSet1.Каталог.Rows(j)(2) <> "" Then
                                DataGridView130(1, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(2)
                                DataGridView130(2, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(1)
                            Else
                                DataGridView130(1, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(1)
                                DataGridView130(2, stroka10).Value = ""
                            End If

                            DataGridView130(3, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(10) 'ИМЕНОВАНИЕ

                            Try
                                ' The value is divided by 1000 and formatted with three decimals
                                ' in the current culture, e.g. 1250 becomes "1.250" or "1,250". If
                                ' the value is not numeric, the error is swallowed and the cell
                                ' keeps its previous value.
                                DataGridView130(6, stroka10).Value = Strings.Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(j)(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            DataGridView130(7, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(12) 'Ед. изм'

                            ' The comment cell is cleared first, so an analog without comments
                            ' does not inherit the old row's text.
                            DataGridView130(9, stroka10).Value = ""
                            If Not Form1.Database1DataSet1.Каталог.Rows(j)(21) Is DBNull.Value Then
                                If Form1.Database1DataSet1.Каталог.Rows(j)(21) <> "" Then 'ЕСЛИ В КАТАЛОГЕ ЗАПОЛНЕНЫ КОММЕНТАРИИ
                                    Dim komentARRAY() As String
                                    ' Catalog comments may hold several parts separated by "^".
                                    ' Only the first part is shown, e.g. "A^B" gives "A".
                                    komentARRAY = Form1.Database1DataSet1.Каталог.Rows(j)(21).ToString().Split("^")
                                    DataGridView130(9, stroka10).Value = komentARRAY(0)
                                End If
                            End If
                            ' A null or empty kit composition clears both cells. A non-empty one
                            ' stores the text in column 10 and puts the bomb image in column 11 as
                            ' a marker.
                            If Not Form1.Database1DataSet1.Каталог.Rows(j)(20) Is DBNull.Value Then
                                If Form1.Database1DataSet1.Каталог.Rows(j)(20) = "" Then 'Состав комплекта
                                    DataGridView130(10, stroka10).Value = ""
                                    DataGridView130(11, stroka10).Value = DBNull.Value
                                Else
                                    DataGridView130(10, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(20)
                                    DataGridView130(11, stroka10).Value = My.Resources.бомба
                                End If
                            Else
                                DataGridView130(10, stroka10).Value = ""
                                DataGridView130(11, stroka10).Value = DBNull.Value
                            End If

                            ' Column 11 is shown only if at least one row of the grid has a
                            ' non-empty column 10. Any exception is swallowed, leaving the column
                            ' as it was last set.
                            Try
                                DataGridView130.Columns(11).Visible = False
                                For j6 As Integer = 0 To DataGridView130.Rows.Count - 1
                                    If DataGridView130(10, j6).Value <> "" And DataGridView130(10, j6).Value <> Nothing Then
                                        DataGridView130.Columns(11).Visible = True : Exit For
                                    End If
                                Next j6
                            Catch ex As Exception

                            End Try
                            Try
                                Dim str As String
                                str = DataGridView130(6, stroka10).Value
                                If str <> Nothing Or str <> "" Then
                                    ' Only strings containing a decimal separator are trimmed, so
                                    ' whole numbers such as "10" keep their zeros. Both ',' and
                                    ' '.' are checked because the separator depends on the culture
                                    ' used by Format.
                                    If str.Contains(",") Or str.Contains(".") Then
                                        ' Trailing zeros are removed one at a time, and then a
                                        ' bare separator is dropped too. For "1.250": the last '0'
                                        ' is cut, giving "1.25", and on '5' the loop stops. For
                                        ' "2.000": three zeros go, then '.', giving "2".
                                        For z As Integer = str.Length - 1 To 0 Step -1
                                            If str(z) = "0" Then
                                                str = str.Substring(0, str.Length - 1)
                                                ' z is set to the new length so that the loop's Step
                                                ' -1 brings it to the new last index.
                                                z = str.Length
                                            Else
                                                If str(z) = "," Or str(z) = "." Then
                                                    str = str.Substring(0, str.Length - 1)
                                                End If
                                                Exit For
                                            End If
                                        Next z
                                        DataGridView130(6, stroka10).Value = str
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            ' The replacement is done after the first match, so the remaining
                            ' catalog rows are skipped.
                            Exit For

                        End If
                    Next j
                Else
                    ' This branch is the same as the VidSPEC = 3 branch, step by step, but writes
                    ' to DataGridView13 at row stroka10.
                    For j As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                        If (Form1.Database1DataSet1.Каталог.Rows(j)(1) + " " + Form1.Database1DataSet1.Каталог.Rows(j)(10) = BERN And BERN <> "АНАЛОГИ") Then

                            If Not Form1.Database1DataSet1.Каталог.Rows(j)(2) Is DBNull.Value AndAlso Form1.Database1DataSet1.Каталог.Rows(j)(2) <> "" Then
                                DataGridView13(1, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(2)
                                DataGridView13(2, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(1)
                            Else
                                DataGridView13(1, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(1)
                                DataGridView13(2, stroka10).Value = ""
                            End If

                            DataGridView13(3, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(10) 'ИМЕНОВАНИЕ

                            Try
                                ' This converts and formats the value as in the other branch; a
                                ' non-numeric value leaves the cell unchanged.
                                DataGridView13(6, stroka10).Value = Strings.Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(j)(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            DataGridView13(7, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(12) 'Ед. изм'

                            DataGridView13(9, stroka10).Value = ""
                            If Not Form1.Database1DataSet1.Каталог.Rows(j)(21) Is DBNull.Value Then
                                If Form1.Database1DataSet1.Каталог.Rows(j)(21) <> "" Then 'ЕСЛИ В КАТАЛОГЕ ЗАПОЛНЕНЫ КОММЕНТАРИИ
                                    Dim komentARRAY() As String
                                    komentARRAY = Form1.Database1DataSet1.Каталог.Rows(j)(21).ToString().Split("^")
                                    DataGridView13(9, stroka10).Value = komentARRAY(0)
                                End If
                            End If
                            If Not Form1.Database1DataSet1.Каталог.Rows(j)(20) Is DBNull.Value Then
                                If Form1.Database1DataSet1.Каталог.Rows(j)(20) = "" Then 'Состав комплекта
                                    DataGridView13(10, stroka10).Value = ""
                                    DataGridView13(11, stroka10).Value = DBNull.Value
                                Else
                                    DataGridView13(10, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(j)(20)
                                    DataGridView13(11, stroka10).Value = My.Resources.бомба
                                End If
                            Else
                                DataGridView13(10, stroka10).Value = ""
                                DataGridView13(11, stroka10).Value = DBNull.Value
                            End If

                            ' Column 11 of this grid is shown only if some row has kit composition
                            ' text.
                            Try
                                DataGridView13.Columns(11).Visible = False
                                For j6 As Integer = 0 To DataGridView13.Rows.Count - 1
                                    If DataGridView13(10, j6).Value <> "" And DataGridView13(10, j6).Value <> Nothing Then
                                        DataGridView13.Columns(11).Visible = True : Exit For
                                    End If
                                Next j6
                            Catch ex As Exception

                            End Try
                            ' This trims trailing zeros and a dangling separator, exactly as in
                            ' the DataGridView130 branch.
                            Try
                                Dim str As String
                                str = DataGridView13(6, stroka10).Value
                                If str <> Nothing Or str <> "" Then
                                    If str.Contains(",") Or str.Contains(".") Then
                                        For z As Integer = str.Length - 1 To 0 Step -1
                                            If str(z) = "0" Then
                                                str = str.Substring(0, str.Length - 1)
                                                z = str.Length
                                            Else
                                                If str(z) = "," Or str(z) = "." Then
                                                    str = str.Substring(0, str.Length - 1)
                                                End If
                                                Exit For
                                            End If
                                        Next z
                                        DataGridView13(6, stroka10).Value = str
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            Exit For

                        End If
                    Next j
                End If
                MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If

        Catch ex As Exception
            ' The exception text is shown as a system-modal error box.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")

        End Try
    End Sub

    ''' <summary>
    ''' Every item of CheckedListBox1 is checked. Any error is ignored silently.
    ''' </summary>
    Private Sub ToolStripMenuItem28_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem28.Click
        Try
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, True)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every item of CheckedListBox1 is unchecked, the reverse of the handler above. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem29.Click
        Try
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, False)
            Next
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class

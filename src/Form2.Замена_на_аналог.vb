' Replaces the product in one DataGridView5 row (index stroka20) with an analogue picked from
' context menu ContextMenuStrip11, after a Yes/No/Cancel confirmation. The clicked item's text is
' matched against Form1's dataset, in either Каталог_для_КЛ or Каталог depending on the Tag of
' that row's column 1. The first matching catalogue row fills the grid's name, code, unit-column
' and mass cells. For Каталог it also fills columns 9–11 and shows or hides column 11. The mass is
' then trimmed of trailing zeros, a toast reports success, and every exception is swallowed, so a
' failure leaves the row partly updated with no message.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form


#Region "КЛ Copy, Cut, Paste, Del ... FromDataGridView5 to DataGridView5"
    Private Sub ContextMenuStrip11_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip11.ItemClicked
        Try
            Dim msg As String = "Заменить на аналог???" 'разворачиваем диалоговое окно;
            Dim Style As MsgBoxStyle
            Dim Title As String
            Dim response As MsgBoxResult
            Style = MsgBoxStyle.YesNoCancel
            Title = "Сообщение"
            ' The Yes/No/Cancel style, the question icon and TopMostMsg are added together as
            ' flags; only Yes goes on to change the grid.
            response = MsgBox(msg, Style + MsgBoxStyle.Question + TopMostMsg, Title)

            ' The menu item's caption is the lookup key, built the same way as the catalogue key
            ' below: column 1, a space, then the second column.
            Dim comanda As Object = e.ClickedItem.Text
            If response = MsgBoxResult.Yes Then
                ' A Tag of "1" on the row's column 1 picks the Каталог_для_КЛ table and its column
                ' layout (9, 11, 5); any other Tag uses Каталог with columns 10, 12 and 4 plus the
                ' extra columns 20 and 21.
                If DataGridView5.Item(1, stroka20).Tag = "1" Then
                    For u As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        ' An item captioned "АНАЛОГИ" is excluded, so clicking it changes nothing
                        ' even if a catalogue row would produce the same key.
                        If (Form1.Database1DataSet1.Каталог_для_КЛ.Rows(u)(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(u)(9)) = comanda And comanda <> "АНАЛОГИ" Then
                            ' When catalogue column 2 holds a value, it goes to grid column 1 and
                            ' column 1 moves to grid column 2; otherwise column 1 is shown alone
                            ' and grid column 2 is blanked.
                            If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(u)(2).ToString <> "" Then
                                DataGridView5.Item(1, stroka20).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(u)(2)
                                DataGridView5.Item(2, stroka20).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(u)(1)
                            Else
                                DataGridView5.Item(1, stroka20).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(u)(1)
                                DataGridView5.Item(2, stroka20).Value = ""
                            End If
                            DataGridView5.Item(3, stroka20).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(u)(9)
                            DataGridView5.Item(7, stroka20).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(u)(11)
                            Try
                                ' Catalogue mass divided by 1000 gives tonnes, e.g. 1250 gives
                                ' "1.250" in the current culture's separator. If the value won't
                                ' convert, the mass is cleared.
                                DataGridView5.Item(6, stroka20).Value = Format(CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(u)(5)) / 1000, "0.000")
                            Catch ex As Exception
                                DataGridView5.Item(6, stroka20).Value = ""
                            End Try
                            Try
                                Dim h As String = DataGridView5.Item(6, stroka20).Value
                                ' Any non-empty mass text goes on to trimming; a blank value from
                                ' the Catch above is left as it is.
                                If h <> Nothing Or h <> "" Then
                                    If h.Contains(",") Or h.Contains(".") Then
                                        ' Walks back from the last character removing zeros; after
                                        ' each cut, y is set to the new length and the Step -1
                                        ' brings it to the new last index. Example: "2.000"
                                        ' becomes "2.00", "2.0", "2.", and then the separator is
                                        ' dropped to give "2"; "1.250" stops at "5" and gives
                                        ' "1.25".
                                        For y As Integer = h.Length - 1 To 0 Step -1
                                            If h(y) = "0" Then
                                                h = h.Substring(0, h.Length - 1)
                                                y = h.Length
                                            Else
                                                If h(y) = "," Or h(y) = "." Then
                                                    h = h.Substring(0, h.Length - 1)
                                                End If
                                                Exit For
                                            End If
                                        Next
                                        DataGridView5.Item(6, stroka20).Value = h
                                    End If
                                End If
                            Catch ex As Exception
                            End Try

                            ' Only the first catalogue row whose key matches is applied.
                            Exit For
                        End If
                    Next
                Else
                    For u As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                        If (Form1.Database1DataSet1.Каталог.Rows(u)(1) + " " + Form1.Database1DataSet1.Каталог.Rows(u)(10)) = comanda And comanda <> "АНАЛОГИ" Then
                            If Form1.Database1DataSet1.Каталог.Rows(u)(2).ToString <> "" Then
                                DataGridView5.Item(1, stroka20).Value = Form1.Database1DataSet1.Каталог.Rows(u)(2)
                                DataGridView5.Item(2, stroka20).Value = Form1.Database1DataSet1.Каталог.Rows(u)(1)
                            Else
                                DataGridView5.Item(1, stroka20).Value = Form1.Database1DataSet1.Каталог.Rows(u)(1)
                                DataGridView5.Item(2, stroka20).Value = ""
                            End If
                            DataGridView5.Item(3, stroka20).Value = Form1.Database1DataSet1.Каталог.Rows(u)(10)
                            Try
                                ' The same tonnes conversion as in the other branch, but read from
                                ' column 4 of Каталог.
                                DataGridView5.Item(6, stroka20).Value = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(u)(4)) / 1000, "0.000")
                            Catch ex As Exception
                                DataGridView5.Item(6, stroka20).Value = ""
                            End Try
                            DataGridView5.Item(7, stroka20).Value = Form1.Database1DataSet1.Каталог.Rows(u)(12)
                            ' Column 9 is cleared first, so it stays empty when column 21 is
                            ' DBNull or empty.
                            DataGridView5.Item(9, stroka20).Value = ""
                            If Form1.Database1DataSet1.Каталог.Rows(u)(21) Is DBNull.Value Then

                            Else
                                If Form1.Database1DataSet1.Каталог.Rows(u)(21) <> "" Then
                                    ' Only the text before the first "^" is kept, e.g. "A^B" shows
                                    ' as "A"; text with no "^" is shown whole.
                                    Dim MassText() As String = Form1.Database1DataSet1.Каталог.Rows(u)(21).ToString.Split("^")
                                    DataGridView5.Item(9, stroka20).Value = MassText(0)
                                End If
                            End If


                            ' Column 10 gets the text of catalogue column 20 and column 11 gets
                            ' the бомба image when that text is present; DBNull and empty text
                            ' both clear column 10 and set the image cell to DBNull.
                            If Form1.Database1DataSet1.Каталог.Rows(u)(20) Is DBNull.Value Then
                                DataGridView5.Item(10, stroka20).Value = ""
                                DataGridView5.Item(11, stroka20).Value = DBNull.Value
                            Else
                                If Form1.Database1DataSet1.Каталог.Rows(u)(20) = "" Then
                                    DataGridView5.Item(10, stroka20).Value = ""
                                    DataGridView5.Item(11, stroka20).Value = DBNull.Value
                                Else
                                    DataGridView5.Item(10, stroka20).Value = Form1.Database1DataSet1.Каталог.Rows(u)(20)
                                    DataGridView5.Item(11, stroka20).Value = My.Resources.бомба
                                End If
                            End If

                            Try
                                ' Column 11 is hidden first and shown again only if some row of
                                ' the grid has text in column 10, so it is recalculated over all
                                ' rows after each replacement.
                                DataGridView5.Columns.Item(11).Visible = False
                                For p As Integer = 0 To DataGridView5.Rows.Count - 1
                                    If DataGridView5.Item(10, p).Value <> "" And DataGridView5.Item(10, p).Value <> Nothing Then
                                        DataGridView5.Columns.Item(11).Visible = True
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            Try
                                ' The same trailing-zero trimming as in the Каталог_для_КЛ branch,
                                ' run here after column 6 was filled from column 4.
                                Dim k As String = DataGridView5.Item(6, stroka20).Value
                                If k <> Nothing Or k <> "" Then
                                    If k.Contains(",") Or k.Contains(".") Then
                                        For y As Integer = k.Length - 1 To 0 Step -1
                                            If k(y) = "0" Then
                                                k = k.Substring(0, k.Length - 1)
                                                y = k.Length
                                            Else
                                                If k(y) = "," Or k(y) = "." Then
                                                    k = k.Substring(0, k.Length - 1)
                                                End If
                                                Exit For
                                            End If
                                        Next
                                        DataGridView5.Item(6, stroka20).Value = k
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                            Exit For
                        End If
                    Next
                End If
                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and the height set below is always 100; the toast appears after Yes
                    ' even when no catalogue row matched.
                    Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception
                End Try
            Else
                ' No and Cancel both leave the grid untouched.
                Exit Sub
            End If

        Catch ex2 As Exception

        End Try
    End Sub
#End Region

End Class

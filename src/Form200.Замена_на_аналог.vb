' Replaces one row of DataGridView5 with an analogue picked from a context menu, filling its cells
' from a catalogue table in the shared Database1DataSet1 of Совместная_работа_ZENTATIX. The row
' index comes from the field stroka20, and the Tag of column 1 in that row decides which catalogue
' is searched. After the user confirms, the handler finds the first catalogue row matching the
' clicked item's text and copies names, weight and other values into fixed grid columns. The
' weight is then trimmed of trailing zeros, and a toast is shown. Every exception is swallowed, so
' failures end the handler silently.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on any item of ContextMenuStrip11; the outer Try means an exception can stop the
    ''' handler after some cells of the row were already written, with nothing shown to the user.
    ''' </summary>
    Private Sub ContextMenuStrip11_Click(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip11.ItemClicked
        Try

            Dim msg1 As String
            Dim style As MsgBoxStyle
            Dim title As String
            ' Объявляет переменные.
            ' Задает текст приглашений.
            msg1 = "Заменить на аналог???"

            ' MsgBox отображает подтверждающее сообщение,
            ' содержащее три кнопки: кнопку «Да», кнопку 
            ' «Нет» и кнопку «Отмена».
            style = MsgBoxStyle.YesNoCancel
            ' Задает текст строки заголовка.
            title = "Сообщение"
            ' Объявляет переменную response как тип
            ' MsgBoxResult и присваивает ей результаты функции
            ' MsgBox.Выводит сообщение на экран.
            Dim response As MsgBoxResult = MsgBox(msg1, style + MsgBoxStyle.Question + TopMostMsg, title)
            'Результаты ответа на сообщение MsgBox обрабатывает, только если пользователь
            ' выбирает кнопку "Да".
            Dim namepost11 As Object = e.ClickedItem.Text

            ' Only "Yes" continues; "No" and "Cancel" both leave the row unchanged and show no
            ' toast.
            If response = MsgBoxResult.Yes Then
                ' A Tag of "1" selects Каталог_для_КЛ, which uses catalogue columns 9, 5 and 11
                ' for grid columns 3, 6 and 7; any other Tag selects Каталог, which uses columns
                ' 10, 4 and 12 and also fills grid columns 9 to 11.
                If DataGridView5.Item(1, stroka20).Tag = "1" Then
                    For i As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        ' The clicked text must equal catalogue column 1, a space, then column 9,
                        ' so "X" and "Y" match the item "X Y"; an item whose text is "АНАЛОГИ"
                        ' never matches, and Exit For below makes the first matching row win.
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) = namepost11 And namepost11 <> "АНАЛОГИ" Then
                            ' When catalogue column 2 is filled it goes to grid column 1 and
                            ' column 1 moves to grid column 2; otherwise column 1 goes to grid
                            ' column 1 and grid column 2 is cleared.
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2).ToString <> "" Then
                                DataGridView5.Item(1, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2)
                                DataGridView5.Item(2, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            Else
                                DataGridView5.Item(1, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                DataGridView5.Item(2, stroka20).Value = ""
                            End If
                            DataGridView5.Item(3, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            DataGridView5.Item(7, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            Try
                                ' Catalogue weight is divided by 1000 for tonnes: 2500 gives
                                ' "2.500", or "2,500" under a comma culture, which is why both
                                ' separators are checked below. If the value cannot be divided,
                                ' column 6 is cleared.
                                DataGridView5.Item(6, stroka20).Value = Format(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5) / 1000, "0.000")
                            Catch ex As Exception
                                DataGridView5.Item(6, stroka20).Value = ""
                            End Try
                            ' Trims trailing zeros only when a separator is present: "2.500"
                            ' becomes "2.5" and "3.000" becomes "3", while "2500" stays. After
                            ' each cut the index is set to the new length, so the loop's Next
                            ' lands on the new last character; the first non-zero stops the loop,
                            ' and a bare separator is dropped on the way out.
                            Try
                                Dim curr33 As String
                                curr33 = DataGridView5.Item(6, stroka20).Value
                                If curr33 <> Nothing Or curr33 <> "" Then
                                    If curr33.Contains(",") Or curr33.Contains(".") Then
                                        For l444 As Integer = curr33.Length - 1 To 0 Step -1
                                            If curr33(l444) = "0" Then
                                                curr33 = curr33.Substring(0, curr33.Length - 1)
                                                l444 = curr33.Length()
                                            Else
                                                If curr33(l444) = "," Or curr33(l444) = "." Then
                                                    curr33 = curr33.Substring(0, curr33.Length - 1)
                                                End If
                                                Exit For
                                            End If
                                        Next
                                        DataGridView5.Item(6, stroka20).Value = curr33
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                            ' Only the first matching catalogue row is applied; later duplicates
                            ' with the same text are ignored.
                            Exit For
                        End If

                    Next

                Else
                    ' Same match rule as the other branch, but the second part of the text comes
                    ' from catalogue column 10.
                    For i As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10) = namepost11 And namepost11 <> "АНАЛОГИ" Then
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2).ToString <> "" Then
                                DataGridView5.Item(1, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                DataGridView5.Item(2, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            Else
                                DataGridView5.Item(1, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                DataGridView5.Item(2, stroka20).Value = ""
                            End If

                            DataGridView5.Item(3, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)


                            Try
                                DataGridView5.Item(6, stroka20).Value = Format(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4) / 1000, "0.000")
                            Catch ex As Exception
                                DataGridView5.Item(6, stroka20).Value = ""
                            End Try
                            DataGridView5.Item(7, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ' Column 9 is cleared first so a value from the replaced item does not
                            ' survive when catalogue column 21 is null or empty; otherwise it gets
                            ' the text before the first "^", so "A^B" gives "A".
                            DataGridView5.Item(9, stroka20).Value = ""
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value Then
                            Else
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim word30() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString().Split("^")
                                    DataGridView5.Item(9, stroka20).Value = word30(0)
                                End If
                            End If
                            ' Non-empty catalogue column 20 goes to grid column 10, and the
                            ' My.Resources.бомба image goes to column 11; null or empty clears
                            ' column 10 and puts DBNull in column 11.
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value Then
                                DataGridView5.Item(10, stroka20).Value = ""
                                DataGridView5.Item(11, stroka20).Value = DBNull.Value
                            Else
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) = "" Then
                                    DataGridView5.Item(10, stroka20).Value = ""
                                    DataGridView5.Item(11, stroka20).Value = DBNull.Value
                                Else
                                    DataGridView5.Item(10, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    DataGridView5.Item(11, stroka20).Value = My.Resources.бомба
                                End If

                            End If

                            ' Column 11 visibility is recomputed over every grid row, not just
                            ' this one: it is shown if any row has a non-empty column 10 and stays
                            ' hidden otherwise, including when an exception interrupts the scan.
                            Try
                                DataGridView5.Columns(11).Visible = False
                                For rrr As Integer = 0 To DataGridView5.Rows.Count - 1
                                    If DataGridView5.Item(10, rrr).Value <> "" And DataGridView5.Item(10, rrr).Value <> Nothing Then
                                        DataGridView5.Columns(11).Visible = True
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            ' Same trailing-zero trimming as in the Каталог_для_КЛ branch, applied
                            ' to the weight just written to column 6.
                            Try
                                Dim curr34 As String
                                curr34 = DataGridView5.Item(6, stroka20).Value
                                If curr34 <> Nothing Or curr34 <> "" Then
                                    If curr34.Contains(",") Or curr34.Contains(".") Then
                                        For l445 As Integer = curr34.Length - 1 To 0 Step -1
                                            If curr34(l445) = "0" Then
                                                curr34 = curr34.Substring(0, curr34.Length - 1)
                                                l445 = curr34.Length()
                                            Else
                                                If curr34(l445) = "," Or curr34(l445) = "." Then
                                                    curr34 = curr34.Substring(0, curr34.Length - 1)
                                                End If
                                                Exit For
                                            End If
                                        Next
                                        DataGridView5.Item(6, stroka20).Value = curr34
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                            Exit For
                        End If

                    Next

                End If
                ' The toast sits outside both loops, so it appears after "Yes" even when no
                ' catalogue row matched. Random.Next with equal bounds returns that bound, so the
                ' values passed are always 2000 and a height of 100.
                Try
                    Dim toastForm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                    toastForm.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

' Compares one wire from the imported grid DataGridView20 with the local wires in DataGridView2,
' and can add it to the local Провода_Ункомтех table. A click in column 30 fills the info form: 25
' captioned properties of the imported wire go on one side. If a local row has the same type,
' brand and maker, its properties go on the other side, and each differing row is marked. A click
' in column 31 on a wire with status "2" asks for confirmation and builds a table row with the
' next free id. It remaps the wire's project flags from the imported project order
' (DataGridView10) to the local one (DataGridView1) and updates the project key lists and status
' icons in both project grids. The adapter then saves the table, and DataGridView2's numbers and
' status marks are rebuilt from a snapshot taken before the insert.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Management
Imports System.Data.SQLite

Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles every cell click in DataGridView20, but only columns 30 and 31 do any work. Both
    ''' branches read the clicked row through e.RowIndex. A header click gives -1, so the first Item
    ''' read throws and the outer Catch ends the click. In column 30 this happens after the info
    ''' grids have already been cleared.
    ''' </summary>
    Private Sub DataGridView20_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView20.CellClick
        ' The outer Catch swallows everything, including the exceptions rethrown after the error
        ' messages. A failure therefore only shows through those messages, and the rest of the
        ' click is skipped.
        Try
            ' Column 30 shows the wire's data. Setting RowCount to 0 and then 25 discards the
            ' previous click's values and red styles.
            If e.ColumnIndex = 30 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 25
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 25
                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 618

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 0).Value = "Тип провода"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 0).Value = DataGridView20.Item(2, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 1).Value = "Марка провода"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 1).Value = DataGridView20.Item(3, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 2).Value = "Наружный диаметр провода, мм"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 2).Value = DataGridView20.Item(4, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 3).Value = "Масса провода, кг/км"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 3).Value = DataGridView20.Item(5, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 4).Value = "Описание"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Value = DataGridView20.Item(6, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 5).Value = "Завод-изготовитель"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Value = DataGridView20.Item(8, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 6).Value = "Прочность при растяжении, кН"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Value = DataGridView20.Item(9, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 7).Value = "Типовые проекты"
                '***********************************************
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Value = "наведите на ячейку мышь..."
                ' Column 11 holds "^"-separated flags, one per DataGridView10 project, "1" meaning
                ' the wire is used in that project. Example: "1^0^1" with three projects lists the
                ' names of projects 0 and 2. A count mismatch lists none. An exception leaves the
                ' tooltip unset.
                Try
                    ' aa1 gathers the names of the projects whose flag is "1". bb1 holds the flags
                    ' themselves.
                    Dim aa1 As String = ""
                    Dim bb1() As String
                    ' If the cell holds Nothing, ToString throws, and the Catch below leaves the
                    ' tooltip unset. A DBNull value becomes an empty string, which splits into one
                    ' empty flag, so no project is listed.
                    bb1 = DataGridView20.Item(11, e.RowIndex).Value.ToString.Split("^")

                    ' Flag i is paired with project row i only by position, so the counts must be
                    ' equal for the pairing to mean anything.
                    If bb1.Length = DataGridView10.RowCount Then
                        ' ik walks the flags and the DataGridView10 rows together. The same index
                        ' picks the project name from column 2.
                        For ik = 0 To bb1.Length - 1
                            ' Only the exact text "1" counts as used. "0", an empty entry or any
                            ' other text is skipped.
                            If bb1(ik) = "1" Then
                                If aa1 = "" Then
                                    ' The first name is stored without a leading separator. Later
                                    ' names get one.
                                    aa1 = DataGridView10.Item(2, ik).Value
                                Else
                                    ' Names are separated by vbCr so each shows on its own tooltip
                                    ' line.
                                    aa1 = aa1 + vbCr + DataGridView10.Item(2, ik).Value
                                End If
                            End If
                        Next
                    End If
                    ' An empty aa1 covers two cases: no "1" flag, and a flag count that differs
                    ' from the project count. Both show the "no projects" tooltip.
                    If aa1 = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).ToolTipText = "Типовых проектов с таким проводом НЕТ!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).ToolTipText = aa1
                    End If
                Catch ex As Exception

                End Try
                '***********************************************

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 8).Value = "Сечение жилы, мм²"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 8).Value = DataGridView20.Item(12, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 9).Value = "Удельное активное сопротивление, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 9).Value = DataGridView20.Item(13, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 10).Value = "Удельное реактивное сопротивление, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Value = DataGridView20.Item(14, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 11).Value = "Допустимый ток, А"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Value = DataGridView20.Item(15, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 12).Value = "Сечение несущей жилы, мм²"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = DataGridView20.Item(16, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 13).Value = "ГОСТ"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Value = DataGridView20.Item(17, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 14).Value = "Допустимый ток КЗ, кА"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Value = DataGridView20.Item(18, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 15).Value = "Минимальная температура эксплуатации, гр.С"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).Value = DataGridView20.Item(19, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 16).Value = "Максимальная температура эксплуатации, гр.С"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = DataGridView20.Item(20, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 17).Value = "Минимальная температура монтажа, гр.С"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = DataGridView20.Item(21, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 18).Value = "Количество фазных жил, шт."
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 18).Value = DataGridView20.Item(22, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 19).Value = "Количество несущих/нулевых жил, шт."
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 19).Value = DataGridView20.Item(23, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 20).Value = "Модуль упругости, Н/мм²"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 20).Value = DataGridView20.Item(24, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 21).Value = "Температурный коэффициент линейного расширения, гр.-1"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 21).Value = DataGridView20.Item(25, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 22).Value = "Удельное активное сопротивление нулевого провода, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 22).Value = DataGridView20.Item(26, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 23).Value = "Удельное реактивное сопротивление  нулевого провода, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 23).Value = DataGridView20.Item(27, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 24).Value = "Прочее..."
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 24).Value = DataGridView20.Item(28, e.RowIndex).Value

                ' The local row matches when type, brand and maker (columns 2, 3, 8), each
                ' compared on its own, equal the same three values of a DataGridView2 row. Only the
                ' first such row is shown (Exit For at 235).
                If DataGridView20.RowCount <> 0 Then
                    ' Searches the local grid DataGridView2 for a wire with the same identity. If
                    ' there is none, the info form keeps its single-panel layout set above.
                    For i = 0 To DataGridView2.RowCount - 1
                        ' РавныЗначения is applied to each of the three columns in turn. AndAlso
                        ' stops at the first pair it rejects, so later columns are not compared.
                        If РавныЗначения(DataGridView20.Item(2, e.RowIndex).Value, DataGridView2.Item(2, i).Value) AndAlso РавныЗначения(DataGridView20.Item(3, e.RowIndex).Value, DataGridView2.Item(3, i).Value) AndAlso РавныЗначения(DataGridView20.Item(8, e.RowIndex).Value, DataGridView2.Item(8, i).Value) Then
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 0).Value = "Тип провода"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 0).Value = DataGridView2.Item(2, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 1).Value = "Марка провода"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 1).Value = DataGridView2.Item(3, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 2).Value = "Наружный диаметр провода, мм"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 2).Value = DataGridView2.Item(4, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 3).Value = "Масса провода, кг/км"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 3).Value = DataGridView2.Item(5, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 4).Value = "Описание"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Value = DataGridView2.Item(6, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 5).Value = "Завод-изготовитель"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Value = DataGridView2.Item(8, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 6).Value = "Прочность при растяжении, кН"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Value = DataGridView2.Item(9, i).Value
                            '***********************************************
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 7).Value = "Типовые проекты"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Value = "наведите на ячейку мышь..."
                            ' Same decoding as at 53, with the local flags from DataGridView2
                            ' matched against the DataGridView1 project list.
                            Try
                                ' Local counterpart of the imported project list above. The names
                                ' come from DataGridView1, the local project grid.
                                Dim aa1 As String = ""
                                Dim bb1() As String
                                ' The local wire's flags are in column 11 of DataGridView2, the
                                ' same column position as in the imported grid.
                                bb1 = DataGridView2.Item(11, i).Value.ToString.Split("^")

                                ' Local flags are indexed by DataGridView1 rows. A local wire
                                ' whose flag count differs from the local project count therefore
                                ' lists no projects.
                                If bb1.Length = DataGridView1.RowCount Then
                                    For ik = 0 To bb1.Length - 1
                                        If bb1(ik) = "1" Then
                                            If aa1 = "" Then
                                                ' The first name goes in without vbCr. Later names
                                                ' are appended after one, so each shows on its own
                                                ' tooltip line.
                                                aa1 = DataGridView1.Item(2, ik).Value
                                            Else
                                                aa1 = aa1 + vbCr + DataGridView1.Item(2, ik).Value
                                            End If
                                        End If
                                    Next
                                End If
                                ' The empty case uses the same tooltip text as the imported side.
                                ' Two wires that both have no projects therefore compare as equal
                                ' in the row 7 check.
                                If aa1 = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).ToolTipText = "Типовых проектов с таким проводом НЕТ!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).ToolTipText = aa1
                                End If
                            Catch ex As Exception

                            End Try
                            '***********************************************
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 8).Value = "Сечение жилы, мм²"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 8).Value = DataGridView2.Item(12, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 9).Value = "Удельное активное сопротивление, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 9).Value = DataGridView2.Item(13, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 10).Value = "Удельное реактивное сопротивление, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Value = DataGridView2.Item(14, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 11).Value = "Допустимый ток, А"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Value = DataGridView2.Item(15, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 12).Value = "Сечение несущей жилы, мм²"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = DataGridView2.Item(16, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 13).Value = "ГОСТ"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Value = DataGridView2.Item(17, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 14).Value = "Допустимый ток КЗ, кА"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Value = DataGridView2.Item(18, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 15).Value = "Минимальная температура эксплуатации, гр.С"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).Value = DataGridView2.Item(19, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 16).Value = "Максимальная температура эксплуатации, гр.С"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = DataGridView2.Item(20, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 17).Value = "Минимальная температура монтажа, гр.С"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = DataGridView2.Item(21, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 18).Value = "Количество фазных жил, шт."
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 18).Value = DataGridView2.Item(22, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 19).Value = "Количество несущих/нулевых жил, шт."
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 19).Value = DataGridView2.Item(23, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 20).Value = "Модуль упругости, Н/мм²"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 20).Value = DataGridView2.Item(24, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 21).Value = "Температурный коэффициент линейного расширения, гр.-1"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 21).Value = DataGridView2.Item(25, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 22).Value = "Удельное активное сопротивление нулевого провода, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 22).Value = DataGridView2.Item(26, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 23).Value = "Удельное реактивное сопротивление  нулевого провода, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 23).Value = DataGridView2.Item(27, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 24).Value = "Прочее..."
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 24).Value = DataGridView2.Item(28, i).Value
                            ' Compares all 25 rows of both sides and marks differences red with
                            ' the unequal icon. Row 7 holds the same placeholder text on both
                            ' sides, so it always passes here and is checked again at 219.
                            Try
                                ' Row p of the local side (DataGridView1, column 1) faces row p of
                                ' the imported side (DataGridView2, column 0). Both were filled
                                ' row by row with the same 25 captions, so the rows line up.
                                ' Column 2 of DataGridView1 receives the equal or unequal icon.
                                For p = 0 To 24
                                    ' An exception stops the marking, leaving the rows after it
                                    ' without an icon.
                                    If Редактор_БАЗЫ_Info.DataGridView1.Item(1, p).Value = Редактор_БАЗЫ_Info.DataGridView2.Item(0, p).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, p).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, p).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, p).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, p).Style.ForeColor = Color.Red
                                    End If
                                Next
                                ' For row 7 the project lists in the tooltips are compared instead
                                ' of the cell values.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 7).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 7).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Style.ForeColor = Color.Red

                                End If


                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200
                            ' Only the first local match is loaded.
                            Exit For
                        End If
                    Next

                End If

                Редактор_БАЗЫ_Info.Text = "Информация по проводу"
                ' Activate brings an already open info form to the front. Otherwise Show(Me) opens
                ' it modeless, owned by this form. Clearing CurrentCell and the selection
                ' afterwards leaves no cell highlighted, so the red values are not hidden by the
                ' selection colour.
                If Редактор_БАЗЫ_Info.Visible Then Редактор_БАЗЫ_Info.Activate() Else Редактор_БАЗЫ_Info.Show(Me)
                Редактор_БАЗЫ_Info.DataGridView1.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView1.ClearSelection()
                Редактор_БАЗЫ_Info.DataGridView2.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView2.ClearSelection()
            End If

            ' Column 31 acts as the add button for the clicked imported wire.
            If e.ColumnIndex = 31 Then 'Добавление провода в базу
                ' Column 29 Tag is the wire's status: "0" differs, "1" matches, "2" new (see 443
                ' to 465). Only new wires can be added. After adding, 420 sets it to "1", so a
                ' second click adds nothing.
                If DataGridView20.Item(29, e.RowIndex).Tag = "2" Then
                    ' The prompt names the wire by type, brand and maker, the same three values
                    ' that identify a wire elsewhere. These cells are joined with +, so a DBNull
                    ' in one of them throws, and the outer Catch ends the click without asking.
                    Dim add_prov As String = "Вы уверены, что хотите добавить провод" + vbCr + DataGridView20.Item(2, e.RowIndex).Value + " " + DataGridView20.Item(3, e.RowIndex).Value + " " + DataGridView20.Item(8, e.RowIndex).Value + " ???"
                    ' Yes, No and Cancel buttons. The icon and TopMostMsg flags are added to this
                    ' value in the MsgBox call.
                    Dim style_prov As MsgBoxStyle = vbYesNoCancel
                    'Заголовок сообщения: 
                    Dim add_prov2 As String = "Сообщение"
                    ' The style value is the sum of the button set, the question icon and
                    ' TopMostMsg.
                    Dim response1_prov = MsgBox(add_prov, style_prov + MsgBoxStyle.Question + TopMostMsg, add_prov2)
                    ' Only Yes continues. Exit Try jumps past the outer Catch, so the toolbar
                    ' reset at 498 still runs.
                    If response1_prov = vbNo Or response1_prov = vbCancel Or response1_prov = vbAbort Or response1_prov = vbIgnore Then
                        ' Exit Try leaves the outer Try, because that is the innermost Try around
                        ' this line.
                        Exit Try
                    End If

                    ' Set to the first entry before the DataGridView2 rows are snapshotted below.
                    If ComboBox22.SelectedIndex <> 0 Then
                        ' Setting SelectedIndex raises the combo box's selection events. Their
                        ' handlers run here, before DataGridView2 is read.
                        ComboBox22.SelectedIndex = 0
                    End If
                    ' Shows the text box in place of the usual toolbar items while adding.
                    ' Me.Update repaints now, because the work below runs before any further
                    ' painting.
                    ToolStripTextBox1.Visible = True
                    ' These three items are hidden while the text box is shown. The end of the
                    ' handler makes them visible again.
                    ToolStripLabel1.Visible = False
                    ToolStripButton14.Visible = False
                    ToolStripSplitButton1.Visible = False
                    Me.Update()
                    '-------------------------------------------------------------------
                    Dim code_o(DataGridView2.RowCount - 1, 2) As String
                    ' code_dobav starts at 0 and becomes 1 once the new id has been computed. The
                    ' save and the rebuild of DataGridView2 after the Try run only when it is 1.
                    Dim code_dobav As Integer = 0
                    ' Holds the largest id found in the table, then the id given to the new row.
                    Dim code_number As Integer = 0
                    ' Last snapshot index, taken before the new row is added, so the restore loop
                    ' at 440 reads only snapshotted rows.
                    Dim code_number1 As Integer = DataGridView2.RowCount - 1
                    ' Any failure inside shows its message and is rethrown. The outer Catch then
                    ' ends the click, so the save, the rebuild and the toast are skipped.
                    Try
                        ' Removing the current cell and calling EndEdit commits any edit in
                        ' progress, so the values read below are the ones the user sees.
                        DataGridView2.CurrentCell = Nothing
                        DataGridView2.EndEdit()
                        ' ii is the clicked imported row. The project remap reads its flags and
                        ' key values through ii.
                        Dim ii As Integer = e.RowIndex

                        If ComboBox22.SelectedIndex <> 0 Then
                            ' Setting the index again is a no-op when it is already 0, because
                            ' SelectedIndex only changes when the value differs.
                            ComboBox22.SelectedIndex = 0
                        End If


                        If code_dobav = 0 Then
                            ' Snapshot of each local row: the column 1 value and the column 29
                            ' status Tag. After the save, rows are found again by the column 1
                            ' value and their marks are restored from these entries.
                            For i As Integer = 0 To DataGridView2.RowCount - 1
                                code_o(i, 0) = DataGridView2.Item(1, i).Value
                                code_o(i, 1) = DataGridView2.Item(29, i).Tag
                            Next
                            ' The id scan has its own Try, so a bad id value ends only the scan
                            ' and the insert continues with the largest id read so far.
                            Try
                                ' New id is the largest column 0 value plus one. Example: ids 3,
                                ' 7, 5 give 8; an empty table gives 1. An exception partway keeps
                                ' the largest value read so far.
                                For i As Integer = 0 To Me.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                    ' Deleted rows are skipped because their current values cannot
                                    ' be read. DBNull ids are skipped so the comparison with
                                    ' code_number gets a value.
                                    If Me.Database1DataSet1.Провода_Ункомтех.Rows(i).RowState <> DataRowState.Deleted AndAlso Not IsDBNull(Me.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(0)) AndAlso Me.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(0) > code_number Then
                                        ' code_number only ever grows. After the loop it holds the
                                        ' maximum, or stays 0 for an empty table.
                                        code_number = Me.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(0)
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            ' Example: a maximum id of 12 gives the new row id 13.
                            code_number = code_number + 1
                            ' Marks that a new id was computed; the save at 433 runs only when
                            ' this is 1.
                            code_dobav = 1
                        Else
                            code_number = code_number + 1
                        End If
                        ' Import grid column n goes to table column n-1 (grid 2 to 28 go to table
                        ' 1 to 27). Table columns 6 and 9 get no value here.
                        Dim NewRow = Database1DataSet1.Провода_Ункомтех.NewRow
                        ' The new row is filled column by column from the clicked imported row. It
                        ' is added to the table only after all columns are set.
                        With NewRow
                            ' Column 0 receives the id computed above, not a value from the
                            ' imported grid.
                            .Item(0) = code_number
                            .Item(1) = DataGridView20.Item(2, e.RowIndex).Value
                            .Item(2) = DataGridView20.Item(3, e.RowIndex).Value
                            .Item(3) = DataGridView20.Item(4, e.RowIndex).Value
                            .Item(4) = DataGridView20.Item(5, e.RowIndex).Value
                            .Item(5) = DataGridView20.Item(6, e.RowIndex).Value
                            .Item(7) = DataGridView20.Item(8, e.RowIndex).Value
                            .Item(8) = DataGridView20.Item(9, e.RowIndex).Value
                            ' Raw imported flags as a fallback; replaced by the remapped string at
                            ' 393.
                            .Item(10) = DataGridView20.Item(11, e.RowIndex).Value
                            ' The remap has its own Try. If it fails, column 10 keeps the raw
                            ' imported flags and the row is still added.
                            Try
                                ' aa holds the imported flags. bb builds the remapped flag string,
                                ' one entry per local project.
                                Dim aa() As String
                                Dim bb As String = ""
                                ' Imported flags follow the DataGridView10 project order, but the
                                ' local record needs them in DataGridView1 order. Each local
                                ' project takes the flag of the imported project with the same
                                ' name in column 2, or "0" if there is none. Example: local A,B,C,
                                ' imported C,A with flags "1^0" gives "0^0^1".
                                aa = DataGridView20.Item(11, ii).Value.ToString.Split("^")
                                ' Walks the local projects in their grid order, so entry n of bb
                                ' belongs to DataGridView1 row n.
                                For ie = 0 To DataGridView1.RowCount - 1
                                    ' ik becomes 1 when an imported project with the same name is
                                    ' found. Otherwise the "0" branch after the inner loop adds
                                    ' the missing flag.
                                    Dim ik As Integer = 0
                                    ' Looks up the local project's name among the imported
                                    ' projects. The Exit For inside means that duplicate names use
                                    ' the first imported row.
                                    For ik1 = 0 To DataGridView10.RowCount - 1
                                        ' Names are compared through the cell values in column 2
                                        ' of each project grid.
                                        If DataGridView10.Item(2, ik1).Value = DataGridView1.Item(2, ie).Value Then
                                            ik = 1

                                            If bb = "" Then
                                                ' If the flag string has fewer entries than
                                                ' DataGridView10 has rows, this index throws and the
                                                ' Try at 314 ends the remap, so column 10 keeps the
                                                ' raw imported string set at 313.
                                                bb = aa(ik1)
                                            Else
                                                ' Later flags are joined with "^", which keeps the
                                                ' format that the flag readers split on.
                                                bb += "^" + aa(ik1)
                                            End If

                                            ' This Try covers only the key-list update. The flag
                                            ' has already been appended to bb, so a failure here
                                            ' leaves the remapped string intact and skips only
                                            ' this project's keys.
                                            Try
                                                ' Only projects flagged "1" for this wire are
                                                ' touched, and the last DataGridView1 row never is.
                                                If aa(ik1) = "1" And ie <> DataGridView1.RowCount - 1 Then
                                                    ' Column 0 Tag on a project row holds wire keys
                                                    ' "type#brand#maker" joined by "^". If the imported
                                                    ' list, with this wire's key removed from either
                                                    ' side, equals the local list, the wire is the only
                                                    ' difference and the local list takes the imported
                                                    ' one. Example: imported "X#a#m^W#b#n", local
                                                    ' "X#a#m", adding W#b#n: removing "^W#b#n" leaves
                                                    ' "X#a#m", a match.
                                                    If DataGridView10.Item(0, ik1).Tag.ToString.Replace("^" + DataGridView20.Item(2, ii).Value + "#" + DataGridView20.Item(3, ii).Value + "#" + DataGridView20.Item(8, ii).Value, "") = DataGridView1.Item(0, ie).Tag Or DataGridView10.Item(0, ik1).Tag.ToString.Replace(DataGridView20.Item(2, ii).Value + "#" + DataGridView20.Item(3, ii).Value + "#" + DataGridView20.Item(8, ii).Value + "^", "") = DataGridView1.Item(0, ie).Tag Then
                                                        ' The local project takes the imported key list as a
                                                        ' whole. This makes the Tag comparison in the check
                                                        ' below succeed.
                                                        DataGridView1.Item(0, ie).Tag = DataGridView10.Item(0, ik1).Tag
                                                        ' The match check has its own Try, so a failure
                                                        ' leaves this project's status marks unchanged.
                                                        Try
                                                            ' A project counts as matching only when the Tags in
                                                            ' columns 0 and 1 and the values in columns 3 to 5
                                                            ' are all equal. Both grids then get the same status
                                                            ' Tag, icon and colour, so the two sides stay in
                                                            ' step.
                                                            If DataGridView10.Item(0, ik1).Tag = DataGridView1.Item(0, ie).Tag And DataGridView10.Item(1, ik1).Tag = DataGridView1.Item(1, ie).Tag And DataGridView10.Item(3, ik1).Value = DataGridView1.Item(3, ie).Value And DataGridView10.Item(4, ik1).Value = DataGridView1.Item(4, ie).Value And DataGridView10.Item(5, ik1).Value = DataGridView1.Item(5, ie).Value Then
                                                                ' Status "1" means the projects match. The equal
                                                                ' icon and the tooltip show it, and the name, key
                                                                ' and column 4 cells turn black.
                                                                DataGridView1.Item(9, ie).Tag = "1"
                                                                DataGridView1.Item(9, ie).Tag = "1"
                                                                DataGridView1.Item(9, ie).Value = My.Resources.равно
                                                                DataGridView1.Item(9, ie).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                DataGridView1.Item(2, ie).Style.ForeColor = Color.Black
                                                                DataGridView1.Item(0, ie).Style.ForeColor = Color.Black
                                                                DataGridView1.Item(4, ie).Style.ForeColor = Color.Black

                                                                ' The imported project row gets the same status as
                                                                ' the local one, so both project grids show the same
                                                                ' result.
                                                                DataGridView10.Item(9, ik1).Tag = "1"
                                                                DataGridView10.Item(9, ik1).Value = My.Resources.равно
                                                                DataGridView10.Item(9, ik1).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                ' Clears column 11 on the imported project row, as
                                                                ' 423 clears column 31 on the wire row.
                                                                DataGridView10.Item(11, ik1).Value = System.DBNull.Value
                                                                ' The column 11 tooltip is emptied together with the
                                                                ' value cleared above.
                                                                DataGridView10.Item(11, ik1).ToolTipText = ""
                                                                ' Black text removes any earlier red marking on the
                                                                ' imported project's name, key and column 4 cells.
                                                                DataGridView10.Item(2, ik1).Style.ForeColor = Color.Black
                                                                DataGridView10.Item(0, ik1).Style.ForeColor = Color.Black
                                                                DataGridView10.Item(4, ik1).Style.ForeColor = Color.Black
                                                            Else
                                                                ' Status "0" means the projects differ. The unequal
                                                                ' icon and the tooltip show it, and the same three
                                                                ' cells turn red.
                                                                DataGridView1.Item(9, ie).Tag = "0"
                                                                DataGridView1.Item(9, ie).Value = My.Resources.Неравно
                                                                DataGridView1.Item(9, ie).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                DataGridView1.Item(2, ie).Style.ForeColor = Color.Red
                                                                DataGridView1.Item(0, ie).Style.ForeColor = Color.Red
                                                                DataGridView1.Item(4, ie).Style.ForeColor = Color.Red

                                                                ' The mismatch is mirrored on the imported project
                                                                ' row, as in the matching branch.
                                                                DataGridView10.Item(9, ik1).Tag = "0"
                                                                DataGridView10.Item(9, ik1).Value = My.Resources.Неравно
                                                                DataGridView10.Item(9, ik1).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                DataGridView10.Item(2, ik1).Style.ForeColor = Color.Red
                                                                DataGridView10.Item(0, ik1).Style.ForeColor = Color.Red
                                                                DataGridView10.Item(4, ik1).Style.ForeColor = Color.Red
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                    Else
                                                        ' The wire is not the only difference in this
                                                        ' project, so its key is added to the local list. An
                                                        ' empty Tag starts the list with the key alone;
                                                        ' otherwise it follows a "^".
                                                        If DataGridView1.Item(0, ie).Tag = "" Then
                                                            ' Example: an empty Tag and the wire AC#50#m give
                                                            ' the Tag "AC#50#m".
                                                            DataGridView1.Item(0, ie).Tag = DataGridView20.Item(2, ii).Value + "#" + DataGridView20.Item(3, ii).Value + "#" + DataGridView20.Item(8, ii).Value
                                                        Else
                                                            ' Example: the Tag "X#a#m" and the wire W#b#n give
                                                            ' "X#a#m^W#b#n".
                                                            DataGridView1.Item(0, ie).Tag = DataGridView1.Item(0, ie).Tag + "^" + DataGridView20.Item(2, ii).Value + "#" + DataGridView20.Item(3, ii).Value + "#" + DataGridView20.Item(8, ii).Value
                                                        End If
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            ' Stops at the first imported project with this name,
                                            ' so each local project adds exactly one flag to bb
                                            ' here.
                                            Exit For
                                        End If
                                    Next
                                    ' No imported project has this name, so this local project
                                    ' gets "0" and the flag count stays equal to the DataGridView1
                                    ' row count.
                                    If ik = 0 Then
                                        If bb = "" Then
                                            ' A local project with no imported counterpart gets
                                            ' the flag "0", meaning the wire is not used there.
                                            bb = "0"
                                        Else
                                            bb += "^0"
                                        End If
                                    End If
                                Next
                                ' Replaces the raw flags from 313. With no DataGridView1 rows this
                                ' stores an empty string.
                                .Item(10) = bb
                            Catch ex As Exception

                            End Try

                            ' Imported columns 12 to 28 fill table columns 11 to 27 in order, one
                            ' column lower each time.
                            .Item(11) = DataGridView20.Item(12, e.RowIndex).Value
                            .Item(12) = DataGridView20.Item(13, e.RowIndex).Value
                            .Item(13) = DataGridView20.Item(14, e.RowIndex).Value
                            .Item(14) = DataGridView20.Item(15, e.RowIndex).Value
                            .Item(15) = DataGridView20.Item(16, e.RowIndex).Value
                            .Item(16) = DataGridView20.Item(17, e.RowIndex).Value
                            .Item(17) = DataGridView20.Item(18, e.RowIndex).Value
                            .Item(18) = DataGridView20.Item(19, e.RowIndex).Value
                            .Item(19) = DataGridView20.Item(20, e.RowIndex).Value
                            .Item(20) = DataGridView20.Item(21, e.RowIndex).Value
                            .Item(21) = DataGridView20.Item(22, e.RowIndex).Value
                            .Item(22) = DataGridView20.Item(23, e.RowIndex).Value
                            .Item(23) = DataGridView20.Item(24, e.RowIndex).Value
                            .Item(24) = DataGridView20.Item(25, e.RowIndex).Value
                            .Item(25) = DataGridView20.Item(26, e.RowIndex).Value
                            .Item(26) = DataGridView20.Item(27, e.RowIndex).Value
                            .Item(27) = DataGridView20.Item(28, e.RowIndex).Value
                        End With
                        ' Adds the row to the DataSet only; it is written to the database at 435.
                        Me.Database1DataSet1.Провода_Ункомтех.Rows.Add(NewRow)


                        '------------------------------------------------------------------
                        DataGridView20.Item(29, e.RowIndex).Tag = "1"
                        ' The wire's status becomes "1" with the equal icon and the matching
                        ' tooltip. A later click on column 31 then fails the status check and adds
                        ' nothing.
                        DataGridView20.Item(29, e.RowIndex).Value = My.Resources.равно
                        DataGridView20.Item(29, e.RowIndex).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                        ' Clearing column 31 removes the content of the add cell for this wire.
                        DataGridView20.Item(31, e.RowIndex).Value = System.DBNull.Value
                        ' Black text on the type, key, brand and maker cells replaces the red used
                        ' for new wires.
                        DataGridView20.Item(2, e.RowIndex).Style.ForeColor = Color.Black
                        DataGridView20.Item(0, e.RowIndex).Style.ForeColor = Color.Black
                        DataGridView20.Item(3, e.RowIndex).Style.ForeColor = Color.Black
                        DataGridView20.Item(8, e.RowIndex).Style.ForeColor = Color.Black

                    Catch ex As Exception
                        ' The message shows the failure. Throw then passes it to the outer Catch,
                        ' which skips everything up to the toolbar reset.
                        MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                        Throw
                    End Try


                    ' Only when a new row was built does the table need saving and DataGridView2
                    ' need its marks restored.
                    If code_dobav = 1 Then

                        ' The table adapter writes the pending insert to the database.
                        DataGridView2.Update()
                        ' TableAdapter.Update sends the table's pending inserts, updates and
                        ' deletes through the adapter's commands. On failure the message is shown
                        ' and the exception is rethrown to the outer Catch.
                        Try
                            Провода_УнкомтехTableAdapter.Update(Database1DataSet1.Провода_Ункомтех)
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                            Throw
                        End Try
                        ' AcceptChanges marks every table row Unchanged, so a later Update does
                        ' not send the same insert again.
                        Me.Database1DataSet1.Провода_Ункомтех.AcceptChanges()
                        ' Renumbers column 0 from 1 and restores each row's status Tag, icon and
                        ' colours from the snapshot by matching the id in column 1.
                        For i As Integer = 0 To DataGridView2.RowCount - 1
                            ' Column 0 is renumbered 1, 2, 3 and so on as text, following the
                            ' current row order. Ids are not used for this.
                            DataGridView2.Item(0, i).Value = CStr(i + 1)
                            ' Only snapshot entries are searched. The added row has no entry and
                            ' keeps an empty Tag for the next loop.
                            For i1 As Integer = 0 To code_number1
                                ' Example: a row whose column 1 value equals the snapshot entry
                                ' "15" gets back the Tag stored with "15".
                                If DataGridView2.Item(1, i).Value = code_o(i1, 0) Then
                                    DataGridView2.Item(29, i).Tag = code_o(i1, 1)
                                    ' Status "0": the local wire differs from its imported
                                    ' counterpart, so it gets the unequal icon and red text.
                                    If code_o(i1, 1) = "0" Then
                                        DataGridView2.Item(29, i).Value = My.Resources.Неравно
                                        DataGridView2.Item(29, i).ToolTipText = "Провода НЕ соответствуют!!!"
                                        DataGridView2.Item(2, i).Style.ForeColor = Color.Red
                                        DataGridView2.Item(0, i).Style.ForeColor = Color.Red
                                        DataGridView2.Item(3, i).Style.ForeColor = Color.Red
                                        DataGridView2.Item(8, i).Style.ForeColor = Color.Red
                                    End If
                                    ' Status "1": the wire matches, so it gets the equal icon and
                                    ' black text.
                                    If code_o(i1, 1) = "1" Then
                                        DataGridView2.Item(29, i).Value = My.Resources.равно
                                        DataGridView2.Item(29, i).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                        DataGridView2.Item(2, i).Style.ForeColor = Color.Black
                                        DataGridView2.Item(0, i).Style.ForeColor = Color.Black
                                        DataGridView2.Item(3, i).Style.ForeColor = Color.Black
                                        DataGridView2.Item(8, i).Style.ForeColor = Color.Black
                                    End If
                                    ' Status "2": the plus icon and red text mark a new wire.
                                    If code_o(i1, 1) = "2" Then
                                        DataGridView2.Item(29, i).Value = My.Resources.Плюс
                                        DataGridView2.Item(29, i).ToolTipText = "Новый провод!!!"
                                        DataGridView2.Item(2, i).Style.ForeColor = Color.Red
                                        DataGridView2.Item(0, i).Style.ForeColor = Color.Red
                                        DataGridView2.Item(3, i).Style.ForeColor = Color.Red
                                        DataGridView2.Item(8, i).Style.ForeColor = Color.Red
                                    End If
                                    ' The first snapshot entry with the same column 1 value wins.
                                    ' Later entries with that value are ignored.
                                    Exit For
                                End If
                            Next
                        Next
                        ' Rows with no restored Tag, such as the newly added wire, are marked as
                        ' matching.
                        For i As Integer = 0 To DataGridView2.RowCount - 1

                            ' An empty or Nothing Tag means the row was not in the snapshot or had
                            ' no status. Such rows get the matching status.
                            If DataGridView2.Item(29, i).Tag = "" Or DataGridView2.Item(29, i).Tag = Nothing Then
                                DataGridView2.Item(29, i).Tag = "1"
                                DataGridView2.Item(29, i).Value = My.Resources.равно
                                DataGridView2.Item(29, i).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                DataGridView2.Item(2, i).Style.ForeColor = Color.Black
                                DataGridView2.Item(0, i).Style.ForeColor = Color.Black
                                DataGridView2.Item(3, i).Style.ForeColor = Color.Black
                                DataGridView2.Item(8, i).Style.ForeColor = Color.Black
                            End If

                        Next
                    End If


                    ' The toast has its own Try. A failure to show it is ignored, because the wire
                    ' has already been saved.
                    Try
                        ' Random.Next with equal bounds returns that bound, so this is always 2000
                        ' and the height at 489 always 100.
                        Dim toast As New ToastForm(rng.Next(2.0R * 1000, 2.0R * 1000), "Провод добавлен!!!")
                        toast.Height = Int(rng.Next(1.0R * 100, 1.0R * 100))
                        ' Show opens the toast without blocking, so the handler goes on to reset
                        ' the toolbar.
                        toast.Show()
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
        ' Runs after every click in any column, including a cancelled confirmation or a failure,
        ' so the toolbar always returns to its normal state.
        ToolStripTextBox1.Visible = False
        ' These items reappear in the same order they were hidden when adding started.
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub

End Class

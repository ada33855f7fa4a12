' Places and removes circle markers for cable couplings in the active CAD drawing, driven by the
' rows of DataGridView1. Both button handlers ask for confirmation and call
' Кабель_основная.FunCADminus, stopping when it sets KP to 1, and then activate
' Кабель_редактор.Activdoc. Placing walks the grid once. Cable-line rows supply start and end
' points and the zoom box, and each coupling row gets a circle on layer "Кабельные муфты" whose
' handle is written back to column 6. Removing selects every circle on that layer through a named
' selection set and deletes them without reading the grid.
Partial Public Class Кабель_редактор11
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Added into the MsgBox styles below; &amp;H1000 is the system-modal flag, which keeps each
    ''' box above other windows.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000
    Private rng As Random

    '-----------------расставить муфты
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            Dim Message, Title As String
            Dim Style As MsgBoxStyle
            Dim Response As MsgBoxResult
            Message = "Вы уверены, что хотите РАССТАВИТЬ муфты по трассе???"   ' Define message.
            Style = MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg  ' Define buttons.
            Title = "Сообщение"   ' Define title.
            Response = MsgBox(Message, Style, Title)
            ' Only Yes continues; the other results listed end the command before the drawing is
            ' touched.
            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            ' FunCADminus receives KP by reference, and a value of 1 after the call means the
            ' command must stop.
            Dim KP = 0
            Кабель_основная.FunCADminus(KP, Кабель_редактор.AcadApp)
            If KP = 1 Then
                Exit Sub
            End If
            Try
                Кабель_редактор.Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", 0 + MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                Exit Sub
            End Try
            Dim lay
            Try
                ' A failure here is ignored, so the command carries on, and the circles below are
                ' still assigned this layer by name.
                lay = Кабель_редактор.Activdoc.Layers.Add("Кабельные муфты") 'Добавление нового слоя слоя кабеля
            Catch ex As Exception
            End Try

            Dim PT1(2) As Double
            Dim PT2(2) As Double
            ' These are start sentinels for the extent of cable-line points. Only PT1 of each line
            ' row feeds them, not its end point.
            Dim MinXmeta = 1000000000.0#
            Dim MaxXmeta = -100000000.0#
            Dim MinYmeta = 1000000000.0#
            Dim MaxYmeta = -100000000.0#
            Dim Pd = 0
            ' The box holds the marker diameter, so "4" gives circle radius 2; non-numeric text
            ' throws into the outer Catch, which shows the error.
            Dim prov As Double = ToolStripTextBox1.Text / 2
            For I As Integer = 0 To DataGridView1.RowCount - 1
                'линейный объект
                If DataGridView1.Item(2, I).Value = "Кабельная линия" And DataGridView1.Item(1, I).Value <> "" Then
                    ' The column 5 value holds the line start as "x;y" and its tooltip holds the
                    ' end. PT1 and PT2 keep these until the next line row, so each coupling row
                    ' uses the nearest line row at or above it.
                    Dim XY = DataGridView1.Item(5, I).Value.ToString.Split(";")
                    Dim XYf = DataGridView1.Item(5, I).ToolTipText.ToString.Split(";")
                    PT1(0) = XY(0)
                    PT1(1) = XY(1)
                    PT2(0) = XYf(0)
                    PT2(1) = XYf(1)
                    If PT1(0) > MaxXmeta Then
                        MaxXmeta = PT1(0)
                    End If
                    If PT1(0) < MinXmeta Then
                        MinXmeta = PT1(0)
                    End If
                    If PT1(1) > MaxYmeta Then
                        MaxYmeta = PT1(1)
                    End If
                    If PT1(1) < MinYmeta Then
                        MinYmeta = PT1(1)
                    End If
                End If

                'муфты
                If DataGridView1.Item(4, I).Value <> Nothing Then
                    ' Pd is set for any coupling row, even when no line row lies above it and no
                    ' circle is drawn.
                    If DataGridView1.Item(4, I).Value.ToString.Contains("МУФТА") Then
                        ' найдем предыдущий объект
                        Dim Pp(2) As Double
                        Dim Dlin = 0.0#
                        Pd = 1
                        ' Walks upward summing the column 3 lengths, including the first row whose
                        ' column 1 is non-empty, which ends the walk. That sum is the distance
                        ' measured from PT1 along the line.
                        For J As Integer = I - 1 To 0 Step -1 'для каждой муфты находим ближайший объект
                            Dim lin As Double = DataGridView1.Item(3, J).Value
                            Dlin = Dlin + lin
                            If DataGridView1.Item(1, J).Value <> "" Then
                                ' Interpolates along PT1→PT2. With PT1=(0,0) and PT2=(30,40) the
                                ' length is 50, and Dlin=25 gives Pp=(15,20). A Dlin longer than
                                ' the line puts the marker past the end point.
                                Dim Dlinobsch As Double = Math.Sqrt(((PT1(0) - PT2(0)) * (PT1(0) - PT2(0))) + ((PT1(1) - PT2(1)) * (PT1(1) - PT2(1))))
                                Pp(0) = ((PT2(0) - PT1(0)) * Dlin / Dlinobsch) + PT1(0)
                                Pp(1) = ((PT2(1) - PT1(1)) * Dlin / Dlinobsch) + PT1(1)
                                'ставим маркер
                                Dim Krug = Кабель_редактор.Activdoc.ModelSpace.AddCircle(Pp, prov)
                                Krug.Layer = "Кабельные муфты"
                                ' Stores the circle handle in column 6 of the coupling row, which
                                ' links the row to its marker.
                                DataGridView1.Item(6, I).Value = Krug.Handle
                                Exit For
                            End If
                        Next
                    End If
                End If
            Next
            ' Zooms to the box of start points. When all starts coincide the box is empty, so a 60
            ' by 60 window around that point is used instead.
            If MaxXmeta <> MinXmeta Or MaxYmeta <> MinYmeta Then
                PT1(0) = MinXmeta
                PT1(1) = MinYmeta
                PT2(0) = MaxXmeta
                PT2(1) = MaxYmeta
            Else
                PT1(0) = MinXmeta - 30
                PT1(1) = MinYmeta - 30
                PT2(0) = PT1(0) + 60
                PT2(1) = PT1(1) + 60
            End If
            Кабель_редактор.Activdoc.Application.ZoomWindow(PT1, PT2)
            If Pd = 0 Then
                MsgBox("Муфты не расставлены!", 0 + MsgBoxStyle.Information + TopMostMsg, "Сообщение")
            Else
                Try
                    ' Random.Next with equal bounds returns that bound, so the toast gets 2000 and
                    ' a height of 100. Any error while showing it is ignored.
                    Dim f As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                    f.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            ' Errors from any step above, such as coordinate text that cannot be converted, end up
            ' here as a message.
            MsgBox(ex.Message, 0 + MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
        End Try
    End Sub

    '----------------------Удалить муфты
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Any failure in this handler is caught by the outer Try and discarded without a message.
        Try
            Dim Message, Title As String
            Dim Style As MsgBoxStyle
            Dim Response As MsgBoxResult
            Message = "Вы уверены, что хотите УДАЛИТЬ муфты по трассе???"   ' Define message.
            Style = MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg  ' Define buttons.
            Title = "Сообщение"   ' Define title.
            Response = MsgBox(Message, Style, Title)
            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            Dim KP = 0
            Кабель_основная.FunCADminus(KP, Кабель_редактор.AcadApp)
            If KP = 1 Then
                Exit Sub
            End If
            Try
                Кабель_редактор.Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", 0 + MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                Exit Sub
            End Try
            Dim SS As Object
            ' A set with this name may remain from an earlier run. It is deleted first because
            ' adding a selection set with an existing name fails.
            Dim SS1 As Object = Кабель_редактор.Activdoc.SelectionSets
            For Each SS In SS1
                If SS.Name = "Brirolio32" Then
                    SS.Delete()
                    Exit For
                End If
            Next

            '-----------------------выделить муфты на карте
            Dim FT(1) As Short
            Dim FD(1) As Object
            FT = New Short(1) {}
            FD = New Object(1) {}
            ' This is a DXF filter in which group code 0 matches the entity type circle and code 8
            ' matches the layer name, so only coupling markers are picked.
            FT(0) = 0 : FD(0) = "circle"
            FT(1) = 8 : FD(1) = "Кабельные муфты"
            SS = Кабель_редактор.Activdoc.SelectionSets.Add("Brirolio32") 'выделение
            ' Mode 5 selects all matching entities in the drawing instead of prompting the user.
            SS.Select(5, , , FT, FD)
            ' An empty selection is reported, and the drawing is left unchanged.
            If SS.Count = 0 Then
                MsgBox("Муфты не найдены!!!", 0 + MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                Exit Sub
            End If
            ' Deletes every selected circle. Column 6 of the grid keeps the handles it already
            ' had.
            For Each i In SS
                i.Delete()
            Next
            Кабель_редактор.AcadApp.Update()
            Try
                Dim f As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                f.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class

' Runs the joint-insertion command from a cable menu form, working against the main form
' Кабель_основная and an AutoCAD document. A click on Button2 first checks the CAD link and the
' joint size fields. It then copies the main form's current cable settings into its M-suffixed
' controls and grid. Next it finds the end point of starBlock and passes it to the drawing
' routines. Blocks, polylines and multilines each yield that point differently, and a ГНБ block is
' refused. Every path except a failed CAD check returns to the menu at the cursor.
Partial Public Class Кабель_меню
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 0 at the start of each Button2 click.
    ''' </summary>
    Public koMP As Integer
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button


    ''' <summary>
    ''' Early stops jump to ShowMenu rather than returning, so the form is shown again both after
    ''' errors and after drawing.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Try
            koMP = 0
            ' When FunCAD leaves o at 1, the handler returns at once and the menu is not shown
            ' again.
            Dim o As Integer = 0
            Кабель_основная.FunCAD(o, AcadApp, Кабель_основная.Activdoc)
            If o = 1 Then
                Exit Sub
            End If

            Try
                ' Both size boxes must hold something other than empty or "0"; for example,
                ' TextBox24 "0" with TextBox25 "40" is rejected.
                If Кабель_основная.TextBox24.Text = "" Or Кабель_основная.TextBox24.Text = "0" Or Кабель_основная.TextBox25.Text = "" Or Кабель_основная.TextBox25.Text = "0" Then
                    MsgBox("Установите размеры муфты!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                    GoTo ShowMenu
                End If
            Catch ex As Exception

            End Try

            Try
                ' Copies the live texts, checkboxes, button tags and images into the M controls so
                ' the joint keeps its own copy of them.
                Try 'сохранение размеров муфты
                    Кабель_основная.TextBox1M.Text = Кабель_основная.TextBox1.Text
                    Кабель_основная.TextBox2M.Text = Кабель_основная.TextBox2.Text
                    Кабель_основная.TextBox3M.Text = Кабель_основная.TextBox3.Text
                    Кабель_основная.TextBox4M.Text = Кабель_основная.TextBox4.Text
                    Кабель_основная.TextBox5M.Text = Кабель_основная.TextBox5.Text
                    Кабель_основная.TextBox6M.Text = Кабель_основная.TextBox6.Text
                    Кабель_основная.TextBox7M.Text = Кабель_основная.TextBox7.Text
                    Кабель_основная.TextBox8M.Text = Кабель_основная.TextBox8.Text
                    Кабель_основная.CheckBox1M.Checked = Кабель_основная.CheckBox1.Checked
                    Кабель_основная.CheckBox3M.Checked = Кабель_основная.CheckBox3.Checked
                    Кабель_основная.CheckBox4M.Checked = Кабель_основная.CheckBox4.Checked
                    Кабель_основная.CheckBox5M.Checked = Кабель_основная.CheckBox5.Checked
                    Кабель_основная.CheckBox6M.Checked = Кабель_основная.CheckBox6.Checked

                    Кабель_основная.Button1M.Tag = Кабель_основная.Button1.Tag
                    Кабель_основная.Button2M.Tag = Кабель_основная.Button2.Tag
                    Кабель_основная.Button3M.Tag = Кабель_основная.Button3.Tag

                    Кабель_основная.Button1M.BackgroundImage = Кабель_основная.Button1.BackgroundImage
                    Кабель_основная.Button2M.BackgroundImage = Кабель_основная.Button2.BackgroundImage
                    Кабель_основная.Button3M.BackgroundImage = Кабель_основная.Button3.BackgroundImage

                    ' DataGridView3 is cleared and resized to DataGridView1's row count before
                    ' column 1 is copied row by row, so no rows from an earlier copy remain.
                    Try
                        Кабель_основная.DataGridView3.Rows.Clear()
                        Кабель_основная.DataGridView3.RowCount = Кабель_основная.DataGridView1.RowCount
                        For n = 0 To Кабель_основная.DataGridView1.RowCount - 1
                            Кабель_основная.DataGridView3.Item(1, n).Value = Кабель_основная.DataGridView1.Item(1, n).Value
                        Next
                        Кабель_основная.DataGridView3.CurrentCell = Nothing
                        Кабель_основная.DataGridView3.ClearSelection()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try
            Catch ex As Exception
            End Try

            Try
                If Кабель_основная.starBlock.ObjectName = "AcDbBlockReference" Then
                    Dim NameBlock As String = Кабель_основная.starBlock.EffectiveName
                    If NameBlock = "Кабельная линия" Or NameBlock = "Муфта" Then
                        ' The route's end point is dropped and the joint goes on from its linked block, as «Кабель» does.
                        If NameBlock = "Кабельная линия" AndAlso Кабель_основная.starBlock.GetDynamicBlockProperties(8).value = "15) Точка" AndAlso Not UBRAT_TOCHKU() Then GoTo ShowMenu
                        Dim attribute As Object
                        Dim property0 As Object
                        Dim ip As Object
                        ' If the block's attributes, dynamic properties or insertion point cannot
                        ' be read, the menu hides and ToolStripButton5 on the main form is clicked
                        ' instead of drawing.
                        Try
                            attribute = Кабель_основная.starBlock.GetAttributes
                            property0 = Кабель_основная.starBlock.GetDynamicBlockProperties
                            ip = Кабель_основная.starBlock.Insertionpoint
                        Catch ex As Exception
                            Me.Hide()
                            Кабель_основная.ToolStripButton5.PerformClick()
                            GoTo ShowMenu
                        End Try

                        ' The joint point lies property0(3) units from the insertion point at
                        ' angle property0(4) in radians: with insertion point (100, 50), length 20
                        ' and angle 0, TN becomes (120, 50).
                        Try
                            Кабель_основная.TN(0) = ip(0) + (property0(3).value * Math.Cos(property0(4).value))
                            Кабель_основная.TN(1) = ip(1) + (property0(3).value * Math.Sin(property0(4).value))

                        Catch ex As Exception
                            Me.Hide()
                            Кабель_основная.ToolStripButton5.PerformClick()
                            GoTo ShowMenu
                        End Try

                        Кабель_основная.FunActiv()
                        ' Hidden before drawing; ShowMenu brings it back afterwards.
                        Me.Hide()
                        Dim g As String = "1"
                        Кабель_основная.RISOVANIEM(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, g, Кабель_основная.starBlock)
                        ' g is set to "1" again and RIS cleared so RISOVANIE starts from fixed
                        ' values whatever RISOVANIEM left in them.
                        g = "1"
                        Кабель_основная.RIS = 0
                        Кабель_основная.RISOVANIE(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, g, Кабель_основная.starBlock)
                    End If
                    ' A joint cannot follow a ГНБ block, so only a message is shown.
                    If NameBlock = "ГНБ" Then
                        MsgBox("После закрытого перехода нельзя поставить муфту!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                        GoTo ShowMenu
                    End If

                Else
                    If Кабель_основная.starBlock.ObjectName = "AcDbPolyline" Then
                        Кабель_основная.FunActiv()
                        Me.Hide()
                        Dim NN(2) As Double
                        ' A lightweight polyline's Coordinates holds x,y pairs, so Length / 2 - 1
                        ' is the index of the last vertex: 6 values give vertex index 2.
                        NN = Кабель_основная.starBlock.Coordinate((Кабель_основная.starBlock.Coordinates.Length / 2) - 1)
                        Кабель_основная.TN(0) = NN(0)
                        Кабель_основная.TN(1) = NN(1)
                        ' Unlike the block path, an empty flag string is passed, RISMP is set to 1
                        ' and RISOVANIE is not called.
                        Dim P As String = ""
                        Кабель_основная.RISMP = 1
                        Кабель_основная.RIS = 0
                        Кабель_основная.RISOVANIEM(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, P, Кабель_основная.starBlock)
                    End If
                    If Кабель_основная.starBlock.ObjectName = "AcDbMline" Then
                        Кабель_основная.FunActiv()
                        Me.Hide()
                        Dim NN(2) As Double
                        ' A multiline's Coordinates is a flat x,y,z list, so the last point's x
                        ' and y sit at Length - 3 and Length - 2: with 9 values they are indexes 6
                        ' and 7.
                        Dim NN1() As Double = Кабель_основная.starBlock.Coordinates
                        Dim NN2 As Double = Кабель_основная.starBlock.Coordinates.Length
                        NN(0) = NN1(NN2 - 3)
                        NN(1) = NN1(NN2 - 2)
                        Кабель_основная.TN(0) = NN(0)
                        Кабель_основная.TN(1) = NN(1)
                        Dim P As String = ""
                        Кабель_основная.RISMP = 1
                        Кабель_основная.RIS = 0
                        Кабель_основная.RISOVANIEM(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, P, Кабель_основная.starBlock)
                    End If
                End If
            Catch ex As Exception
                ' Any failure while finding the point or drawing is reported by its message, and
                ' the menu still reopens.
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
            End Try

        Catch ex As Exception

        End Try

ShowMenu:
        Me.Show()
        ' The menu reappears at the mouse pointer's screen position.
        Me.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)
    End Sub

End Class

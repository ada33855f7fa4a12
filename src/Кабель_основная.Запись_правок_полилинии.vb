' Writes the form's cable data back onto an AutoCAD entity found by handle. It optionally attaches
' to a running AutoCAD and moves the entity onto the layer typed in the form, creating that layer
' when needed. It then packs text boxes and grid rows into extended data under the "KVL_proekt"
' application name. The two toolbar handlers only forward clicks to other buttons.
Imports System.Runtime.InteropServices

Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SQLite

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the exact value "AutoCAD.Application" makes PRIMENITPOL reattach to AutoCAD; any other
    ''' value reuses the already set Activdoc.
    ''' </summary>
    Public progIDstr$

    ''' <summary>
    ''' Forwards to ToolStripButton13's click and discards any exception it raises.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        Try
            ToolStripButton13.PerformClick()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to ToolStripButton6's click and discards any exception it raises.
    ''' </summary>
    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        Try
            ToolStripButton6.PerformClick()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PRIMENITPOL()
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' If no AutoCAD instance can be obtained, the user is told and nothing is written.
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                ' Editing is refused while AutoCAD is busy, for example during a running command.
                ' A failure of the state query itself is ignored, and editing proceeds.
                Dim acadState = AcadApp.GetAcadState
                If acadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        Try
            Activdoc.Activate()
            Dim SS6 = Activdoc.HandleToObject(ObhandleKL)
            Try
                SS6.Layer = TextBox10.Text
            Catch ex As Exception
                ' Assigning a layer that does not exist throws. The new layer then copies color
                ' and lineweight from "Кабель_КЛ". Without that layer, nothing is added and the
                ' retry fails silently.
                Try
                    Dim layer1 = Activdoc.Layers
                    For i3 = 0 To layer1.count - 1
                        If layer1(i3).Name = "Кабель_КЛ" Then
                            Dim l111 = Activdoc.Layers.Add(TextBox10.Text)
                            l111.TrueColor = layer1(i3).truecolor
                            l111.Linetype = "Continuous"
                            l111.Lineweight = layer1(i3).Lineweight
                            Exit For
                        End If
                    Next
                    SS6.Layer = TextBox10.Text
                Catch

                End Try
            End Try

            ' Stays "0" when the grid has no rows.
            Dim numzkz = "0"
            Try
                If DataGridView100.RowCount > 0 Then
                    Try
                        ' Empty column 2 cells become empty strings. A row with an empty column 1
                        ' is removed, and setting ik to -1 restarts the scan from row 0 after
                        ' Next.
                        For ik = 0 To DataGridView100.RowCount - 1
                            If DataGridView100.Item(2, ik).Value = Nothing Then
                                DataGridView100.Item(2, ik).Value = ""
                            End If
                            If DataGridView100.Item(1, ik).Value = "" Or DataGridView100.Item(1, ik).Value = Nothing Then
                                DataGridView100.Rows.RemoveAt(ik)
                                ik = -1
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' For example, with rows ("A","1.5") and ("B","2") and ComboBox7 set to "K",
                    ' numzkz becomes "K#A*1,5^B*2".
                    Dim strokiTablicy = ""
                    For ik = 0 To DataGridView100.RowCount - 1
                        If ik = 0 Then
                            strokiTablicy = CStr(DataGridView100.Item(1, ik).Value) & "*" & CStr(DataGridView100.Item(2, ik).Value).Replace(".", ",")
                        Else
                            strokiTablicy = strokiTablicy & "^" & CStr(DataGridView100.Item(1, ik).Value) & "*" & CStr(DataGridView100.Item(2, ik).Value).Replace(".", ",")
                        End If
                    Next
                    numzkz = ComboBox7.Text & "#" & strokiTablicy
                End If

            Catch ex As Exception

            End Try


            ' Code 1001 introduces the application name and 1000 marks each string item. Both
            ' arrays must have matching lengths and order.
            Dim xData3(7) As Short
            Dim xInfo3(7) As Object
            xData3(0) = 1001
            xData3(1) = 1000
            xData3(2) = 1000
            xData3(3) = 1000
            xData3(4) = 1000
            xData3(5) = 1000
            xData3(6) = 1000
            xData3(7) = 1000

            xInfo3(0) = "KVL_proekt"
            xInfo3(1) = TextBox12.Text
            xInfo3(2) = TextBox520.Text & "*" & TextBox530.Text
            xInfo3(3) = TextBox14.Text
            xInfo3(4) = numzkz
            xInfo3(5) = TextBox54.Text & "*" & TextBox55.Text
            xInfo3(6) = "0"
            xInfo3(7) = "0"

            SS6.SetXData(xData3, xInfo3)
            SS6.Update()
            ' Reached only when every earlier step succeeds; any failure shows its message
            ' instead.
            sohr = 1
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

End Class

' Draws and removes distance labels between neighbouring blocks in the active drawing. Picking the
' first entry of ToolStripComboBox1 takes the row chosen in ComboBox1 as a start and walks
' DataGridView2 forward and backward from it. For each pair of neighbouring blocks it places a
' text of their XY distance at their midpoint. Picking any other entry deletes every label drawn
' so far. Both branches share masRAZM and its count masRAZMkol. The text boxes accept only digits,
' separators and backspace, and pass their text to Кабель_основная.CSIFRA.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public Class Кабельное_освещение_Выронять2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of labels stored in masRAZM. A new label is written at this index, and the delete
    ''' branch clears slots 0 to masRAZMkol - 1 and then resets it to 0.
    ''' </summary>
    Public masRAZMkol As Integer
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox

    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Try
            ' The ComboBox1 index is used as a row index into DataGridView2, so nothing is drawn
            ' or deleted until a row is picked.
            If ComboBox1.SelectedIndex >= 0 Then
                If ToolStripComboBox1.SelectedIndex = 0 Then


                    ' Empty or non-numeric text throws here, and the outer Catch ends the handler
                    ' with nothing drawn.
                    Dim SLELD As Double = CDbl(ToolStripTextBox1.Text)
                    Dim DLINA As Double = CDbl(TextBox1.Text)
                    ' S is the number of intervals labelled on each side. CInt rounds half to
                    ' even: length 7 with step 2 gives 3.5, so S = 4, while length 5 with step 2
                    ' gives 2.5, so S = 2. A step of 0 yields infinity, which CInt rejects, so
                    ' nothing is drawn.
                    Dim S As Integer = CInt(DLINA / SLELD)

                    Try
                        ' Pairs rows SelectedIndex+i-1 and SelectedIndex+i. Once a row index
                        ' passes the end of the grid, the exception leaves the loop through the
                        ' Catch below, and labels already added stay.
                        For i As Integer = 1 To S
                            Dim blok1 As Object
                            blok1 = Кабельное_освещение.Activdoc.HandleToObject _
                                       (Кабельное_освещение.DataGridView2(1, ComboBox1.SelectedIndex + i - 1).Tag)
                            Dim blok2 As Object
                            blok2 = Кабельное_освещение.Activdoc.HandleToObject _
                                       (Кабельное_освещение.DataGridView2(1, ComboBox1.SelectedIndex + i).Tag)
                            Dim tochka1(2) As Double, tochka2(2) As Double
                            tochka1 = blok1.InsertionPoint
                            tochka2 = blok2.InsertionPoint
                            Dim seredina(2) As Double
                            ' Midpoint of the pair: (0,0) and (3,4) give (1.5, 2). Z is forced to
                            ' 0.
                            seredina(0) = (tochka2(0) - tochka1(0)) / 2 + tochka1(0)
                            seredina(1) = (tochka2(1) - tochka1(1)) / 2 + tochka1(1)
                            seredina(2) = 0
                            Dim RAST As Double
                            ' Planar distance that ignores Z: (0,0) and (3,4) give 5, written as
                            ' "5.0".
                            RAST = Math.Sqrt((Math.Abs(tochka1(0) - tochka2(0))) * (Math.Abs(tochka1(0) - tochka2(0))) + (Math.Abs(tochka1(1) - tochka2(1))) * (Math.Abs(tochka1(1) - tochka2(1))))
                            Try
                                Dim itm As Object
                                itm = Кабельное_освещение.Activdoc.ModelSpace.AddText(Format(RAST, "0.0"), seredina, 4)
                                itm.HorizontalAlignment = 1
                                itm.VerticalAlignment = 2
                                Dim nachalo(2) As Double
                                ' Move shifts the text by the vector from the origin to seredina.
                                itm.Move(nachalo, seredina)
                                itm.color = 6
                                itm.Update()
                                ' Recording each label lets the delete branch remove it later. A
                                ' failure anywhere in this inner block skips only this pair.
                                masRAZM(masRAZMkol) = itm
                                masRAZMkol += 1
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                    End Try

                    Try
                        ' Walks backward, pairing rows SelectedIndex-i and SelectedIndex-i+1. A
                        ' negative row index ends the loop at the start of the grid.
                        For i As Integer = 1 To S
                            Dim blok1 As Object
                            blok1 = Кабельное_освещение.Activdoc.HandleToObject _
                                       (Кабельное_освещение.DataGridView2(1, ComboBox1.SelectedIndex - i).Tag)
                            Dim blok2 As Object
                            blok2 = Кабельное_освещение.Activdoc.HandleToObject _
                                       (Кабельное_освещение.DataGridView2(1, ComboBox1.SelectedIndex - i + 1).Tag)
                            Dim tochka1(2) As Double, tochka2(2) As Double
                            tochka1 = blok1.InsertionPoint
                            tochka2 = blok2.InsertionPoint
                            Dim seredina(2) As Double
                            seredina(0) = (tochka2(0) - tochka1(0)) / 2 + tochka1(0)
                            seredina(1) = (tochka2(1) - tochka1(1)) / 2 + tochka1(1)
                            seredina(2) = 0

                            Dim RAST As Double
                            RAST = Math.Sqrt((Math.Abs(tochka1(0) - tochka2(0))) * (Math.Abs(tochka1(0) - tochka2(0))) + (Math.Abs(tochka1(1) - tochka2(1))) * (Math.Abs(tochka1(1) - tochka2(1))))

                            Try
                                Dim itm As Object
                                itm = Кабельное_освещение.Activdoc.ModelSpace.AddText(Format(RAST, "0.0"), seredina, 4)
                                itm.HorizontalAlignment = 1
                                itm.VerticalAlignment = 2
                                Dim nachalo(2) As Double
                                itm.Move(nachalo, seredina)
                                itm.color = 6
                                itm.Update()
                                masRAZM(masRAZMkol) = itm
                                masRAZMkol += 1
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                    End Try
                    Кабельное_освещение.AcadApp.Update()
                Else
                    ' An entity that fails to delete is ignored, so the remaining labels are still
                    ' removed.
                    For i As Integer = 0 To masRAZMkol - 1
                        Try
                            Dim razmObj As Object
                            razmObj = masRAZM(i)
                            razmObj.Delete()
                        Catch ex As Exception
                        End Try
                    Next
                    ' Resetting the count lets the next drawing pass overwrite masRAZM from slot
                    ' 0.
                    masRAZMkol = 0
                    Кабельное_освещение.AcadApp.Update()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Blocks every key except digits, comma, period and backspace (code 8).
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If AscW(e.KeyChar) <> 8 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Try
            Кабель_основная.CSIFRA(TextBox1)
            ' TextBox2 mirrors TextBox1 only after CSIFRA returns. If CSIFRA throws, the copy is
            ' skipped.
            TextBox2.Text = TextBox1.Text
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same key filter for the step value that is read as SLELD when labels are drawn.
    ''' </summary>
    Private Sub ToolStripTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If AscW(e.KeyChar) <> 8 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged
        Try
            Кабель_основная.CSIFRA(ToolStripTextBox1)
        Catch ex As Exception
        End Try
    End Sub

End Class

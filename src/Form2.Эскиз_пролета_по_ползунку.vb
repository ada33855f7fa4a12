' Redraws the sketch whenever the slider moves. It temporarily adds the smallest value matching
' the checked row in DataGridView8 to TextBox20 and TextBox28, calls RISOVANIE with the slider
' position, then puts both texts back.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed unchanged to RISOVANIE as its second argument on every slider move.
    ''' </summary>
    Public rezh As String

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' PODVEC stays 1 during the redraw; both Try blocks swallow errors, so the reset to 0 is
        ' always reached.
        PODVEC = 1
        Dim nap As String = TextBox20.Text
        Dim ver As String = TextBox28.Text
        Try
            Dim SV$ = ""
            ' Only the first row whose column 2 is checked supplies the key; with none checked, SV
            ' stays empty and the text boxes are not changed.
            For i = 0 To DataGridView8.Rows.Count - 1
                If DataGridView8.Item(2, i).Value = True Then
                    SV = DataGridView8.Item(3, i).Value
                    Exit For
                End If
            Next
            If SV <> "" Then
                ' This sentinel means only values below 1000000 can be picked as the minimum.
                Dim sled$ = "1000000"
                For i = 0 To DataGridView50.Rows.Count - 1
                    If SV = DataGridView50.Item(3, i).Value Then
                        If CDbl(DataGridView50.Item(1, i).Value) < CDbl(sled) Then
                            sled = DataGridView50.Item(1, i).Value
                        End If
                    End If
                Next
                For i = 0 To DataGridView51.Rows.Count - 1
                    If SV = DataGridView51.Item(0, i).Value Then
                        If CDbl(DataGridView51.Item(2, i).Value) < CDbl(sled) Then
                            sled = DataGridView51.Item(2, i).Value
                        End If
                    End If
                Next
                If sled <> "1000000" Then
                    ' The text converts to a number, so "10" with sled "250" becomes 10.25;
                    ' non-numeric text throws, and the error is swallowed.
                    TextBox20.Text += sled / 1000
                    TextBox28.Text += sled / 1000
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            Dim h As Double = TrackBar1.Value
            RISOVANIE(h, rezh)
        Catch ex As Exception
        End Try
        ' Restoring the saved texts keeps the added amount only for the drawing call.
        TextBox20.Text = nap
        TextBox28.Text = ver
        PODVEC = 0
    End Sub
End Class

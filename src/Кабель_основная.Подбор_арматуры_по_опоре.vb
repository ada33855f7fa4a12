' Rewrites a "*"-delimited specification string so that each listed item is valid for the mark
' held in its first field, using rows of the grid on the Первоначальная_База form as the
' catalogue. Items sit at positions 4, 7, 10 and so on. Each one is looked up by its grid name,
' checked against the "^"-separated marks in column 22, and if needed swapped for the first
' qualifying alternative from column 14. The string is then rejoined without "&" entries. Two
' toolbar and menu handlers just show other forms.
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' specif is replaced in place, and it is always rebuilt even when nothing is substituted. Any
    ''' exception is swallowed, so the caller gets whatever specif held at that moment.
    ''' </summary>
    Public Sub SPECtolkoSTOIKA(ByRef specif As String)
        Try
            Dim specArray() As String = specif.ToString.Split("*")

            Const STEP_ = 3
            ' "/" is floating division, so with 10 fields (10-4)/3-1 = 1 visits indices 4 and 7.
            ' With 11 fields the bound is 1.33, which still stops at i = 1.
            Dim SPEC_VARIANT = (specArray.Length() - 4) / STEP_ - 1
            For i = 0 To SPEC_VARIANT
                Dim spec_ As String = specArray(i * STEP_ + 4)
                For j = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    ' A row's key is column 1 and column DISTANCE joined by one space. The item
                    ' must equal it exactly.
                    If Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value = spec_ Then
                        Try
                            If Not (Первоначальная_База.DataGridView2.Item(22, j).Value Is DBNull.Value) Then
                                If Первоначальная_База.DataGridView2.Item(22, j).Value <> "" Then
                                    marcaOPOR = specArray(0)
                                    Dim direction = 0
                                    ' Column 22 lists the marks the row is valid for. Only a whole
                                    ' "^"-separated element counts as a match.
                                    For Each value As String In Первоначальная_База.DataGridView2.Item(22, j).Value.ToString.Split("^")
                                        If (value = marcaOPOR) Then
                                            direction = 1
                                            Exit For
                                        End If
                                    Next
                                    ' Alternatives are searched only when the current item does
                                    ' not fit the mark and column 14 is not empty.
                                    If direction = 0 AndAlso (Первоначальная_База.DataGridView2.Item(14, j).Value <> "" And
                                        Первоначальная_База.DataGridView2.Item(14, j).Value <> Nothing) Then
                                        Dim testSpecArray() As String = Первоначальная_База.DataGridView2.Item(14, j).Value.ToString.Split("^")
                                        Try
                                            For m = 0 To testSpecArray.Length() - 1
                                                For z = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2.Item(1, z).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, z).Value = testSpecArray(m) Then
                                                        If Not (Первоначальная_База.DataGridView2.Item(22, z).Value Is DBNull.Value) Then
                                                            ' Contains is only a quick prefilter. The exact
                                                            ' element loop below rejects partial matches such as
                                                            ' "A1" inside "A12".
                                                            If Первоначальная_База.DataGridView2.Item(22, z).Value.ToString.Contains(marcaOPOR) Then
                                                                Dim sesr() As String = Первоначальная_База.DataGridView2.Item(22, z).Value.ToString.Split("^")
                                                                For q = 0 To sesr.Length - 1
                                                                    If (marcaOPOR = sesr(q)) Then
                                                                        specArray(i * STEP_ + 4) = testSpecArray(m)
                                                                        ' Exit Try ends the whole alternative search, so the
                                                                        ' first qualifying alternative, in column 14 order,
                                                                        ' wins.
                                                                        Exit Try
                                                                    End If
                                                                Next
                                                            End If
                                                        End If
                                                        ' Only the first row carrying the alternative's name
                                                        ' is checked before moving to the next alternative.
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        ' Only the first grid row matching the item is used.
                        Exit For
                    End If
                Next
            Next
            ' Example: ["M","x","y","z","&"] gives "M*x*y*z*" here.
            specif = ""
            For nfjk = 0 To specArray.Length() - 1
                If (specArray(nfjk) <> "&") Then
                    If (nfjk = specArray.Length() - 1) Then
                        specif = specif + specArray(nfjk)
                    Else
                        specif = specif + specArray(nfjk) + "*"
                    End If
                End If
            Next
            ' A trailing "*" appears only when the last element was "&", so trimming it gives
            ' "M*x*y*z".
            If (specif.ToString().EndsWith("*")) Then
                specif = specif.ToString().Remove(specif.ToString().Length() - 1, 1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the Редактор_траншеи form.
    ''' </summary>
    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        Редактор_траншеи.Show()
    End Sub
    ''' <summary>
    ''' Opens the Кабель_спецификация form.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        Кабель_спецификация.Show()
    End Sub
End Class

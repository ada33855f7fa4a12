Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 0 until the add dialog's category list has been filled.
    ''' </summary>
    Dim MOZHNOK As Integer

#Region "Редактирование расц"

    Private Sub ToolStripButton52_Click(sender As Object, e As EventArgs) Handles ToolStripButton52.Click
        Двойники.ToolStripButton52_Click(Me, sender, e, PRAZDEL, PRAZDELV, PRAZDELgot, PRAZDELVgot, PSORT2, PSORTV2)
    End Sub

    Private Sub ToolStripButton63_Click(sender As Object, e As EventArgs) Handles ToolStripButton63.Click
        Try

            ' The category list is built only on the first open. Later opens reuse it, so catalog
            ' rows added afterwards do not appear. Varint is set on every open.
            If MOZHNOK = 0 Then
                Добавить_КЛ.Varint = 80

                Добавить_КЛ.ComboBox1.Items.Clear()
                Добавить_КЛ.ComboBox1.Items.Add("!Все")
                Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")
                For i As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                    ' Categories come from catalog column 3. Contains keeps each one listed once,
                    ' after the two fixed entries.
                    If Not Добавить_КЛ.ComboBox1.Items.Contains(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3)) Then
                        Добавить_КЛ.ComboBox1.Items.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3))
                    End If
                Next
                Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
                MOZHNOK = 1
                Добавить_КЛ.ShowDialog()
            Else
                Добавить_КЛ.Varint = 80

                Добавить_КЛ.ShowDialog()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolStripButton61_Click(sender As Object, e As EventArgs) Handles ToolStripButton61.Click
        Двойники.ToolStripButton61_Click(Me, sender, e)
    End Sub
#End Region


#Region "Редактирвоание фин"


    Private Sub DataGridView7_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView7.CellContentClick
        Двойники.DataGridView7_CellContentClick(Me, sender, e)
    End Sub

    Private Sub DataGridView6_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellValueChanged
        Двойники.DataGridView6_CellValueChanged(Me, sender, e)
    End Sub

    Private Sub DataGridView7_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView7.CurrentCellDirtyStateChanged
        Двойники.DataGridView7_CurrentCellDirtyStateChanged(Me, sender, e)
    End Sub
#End Region


End Class

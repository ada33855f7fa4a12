Imports System.Data.SQLite
Partial Public Class Первоначальная_настройки
    Private Const DISTANCE As Integer = 10
    Dim IMAPOS As String
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar

    Private ReadOnly Property IAZIK As Integer
        Get
            Return Первоначальная.IAZIK
        End Get
    End Property

    Public Sub New()
        ToolStripButton1 = New ToolStripButton("Загрузить базу данных")
        ToolStripProgressBar1 = New ToolStripProgressBar()
        Dim ts As New ToolStrip()
        ts.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripProgressBar1})
        Me.Controls.Add(ts)
        Me.ClientSize = New Size(420, 60)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Общие настройки"
    End Sub

    ''' <summary>Reads Проект, Каталог, Опора, Стойка, Провод of another DatabaseLEPPRO.db into import grids 11–51 and merges them (BAZA).</summary>
    Public Sub Загрузить(ByVal NameP As String)
        Dim g As DataGridView() = {Первоначальная_База.DataGridView11, Первоначальная_База.DataGridView21, Первоначальная_База.DataGridView31, Первоначальная_База.DataGridView41, Первоначальная_База.DataGridView51}
        Dim t As String() = {"Проект", "Каталог", "Опора", "Стойка", "Провод"}
        Using cn As New SQLiteConnection("Data Source=" & NameP)
            For i = 0 To 4
                Dim dt As New DataTable()
                Call New SQLiteDataAdapter("SELECT * FROM " & t(i), cn).Fill(dt)
                g(i).DataSource = dt
            Next
        End Using
        BAZA(NameP)
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim d As New OpenFileDialog With {.Filter = "База данных (*.db)|*.db"}
        If d.ShowDialog() = DialogResult.OK Then Загрузить(d.FileName)
    End Sub
End Class

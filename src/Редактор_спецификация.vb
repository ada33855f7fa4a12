' Specification of the equipment (rows N = 1…10 per pole brand) for the ticked poles of Редактор.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class Редактор_спецификация
    Inherits Form
    Public kol As Integer
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents CheckedListBox1 As CheckedListBox
    Friend WithEvents Button1 As Button

    Private Sub InitializeComponent()
        DataGridView1 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False}
        DataGridView1.Columns.Add("Column1", "Марка опоры")
        DataGridView1.Columns.Add("Column2", "Оборудование")
        DataGridView1.Columns.Add(New DataGridViewComboBoxColumn() With {.Name = "Column3", .HeaderText = "Спецификация", .Width = 300})
        CheckedListBox1 = New CheckedListBox() With {.Dock = DockStyle.Right, .CheckOnClick = True}
        Button1 = New Button() With {.Text = "ПРИМЕНИТЬ", .Dock = DockStyle.Bottom}
        Controls.Add(DataGridView1) : Controls.Add(CheckedListBox1) : Controls.Add(Button1)
        ClientSize = New Size(700, 400)
        Text = "Спецификация"
    End Sub

    ' The chosen entry "N]name*…" of table Опора (column 16) is added to column 21 of each ticked pole of that brand.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim g = Редактор.DataGridView1
        For j = 0 To DataGridView1.RowCount - 1
            ' n is the row's place within each block of ten rows, so row 12 gives "3]". Only an
            ' entry whose text before "*" equals n and the chosen value counts, such as "3]name".
            Dim v = CStr(DataGridView1(2, j).Value), m = CStr(DataGridView1(0, j).Value), n = (j Mod 10 + 1) & "]"
            ' Hidden rows and rows with nothing chosen are skipped.
            If Not DataGridView1.Rows(j).Visible Or v = "" Then Continue For
            Dim ent = ""
            For Each r As DataRow In Form1.Database1DataSet1.Опора.Rows
                If r(1).ToString = m Then
                    ' Column 16 holds entries separated by "^". When several entries match, the
                    ' last one wins.
                    For Each s In r(16).ToString.Split("^"c)
                        If s.Split("*"c)(0) = n & v Then ent = s
                    Next
                End If
            Next
            If ent = "" Then Continue For
            For i = 0 To g.RowCount - 1
                ' A pole takes the entry only when its row is visible, column 1 is ticked and
                ' column 10 equals the brand.
                If g.Rows(i).Visible And g(1, i).Value = True And CStr(g(10, i).Value) = m Then
                    Dim c = g(21, i).Value & ""
                    ' An empty or "0" value is replaced by the entry. Otherwise the entry is
                    ' appended after "^", unless it is already present, so repeated presses add no
                    ' duplicates.
                    If Not c.Contains(ent) Then g(21, i).Value = If(c = "" Or c = "0", ent, c & "^" & ent)
                End If
            Next
        Next
        DialogResult = DialogResult.OK
    End Sub
End Class

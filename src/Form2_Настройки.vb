''' <summary>
''' Settings of the specification lists (Form2): sections (DataGridView1: №, section, its name in
''' the document), categories (DataGridView2) and sort options. VID tells which set of Form2's
''' fields it edits: 1/3 the specification (RAZDEL.., P-prefixed for the preliminary one), 2/4 the
''' work list (RAZDELV..). «Применить» writes them back.
''' </summary>
Public Class Form2_Настройки
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents ToolStripComboBox2 As ToolStripComboBox
    Friend WithEvents ToolStripComboBox3 As ToolStripComboBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Button1 As Button
    Public VID As Integer

    ''' <summary>
    ''' Builds the whole form in code; each sort combo box starts with no selection, so an untouched
    ''' box is written back as "-1".
    ''' </summary>
    Public Sub New()
        ToolStripComboBox3 = New ToolStripComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .ToolTipText = "Сортировка по разделам"}
        ToolStripComboBox1 = New ToolStripComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .ToolTipText = "Сортировка по категориям"}
        ToolStripComboBox2 = New ToolStripComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .ToolTipText = "Сортировка по наименованию"}
        ' The item order fixes the saved values: "Нет" is index 0 and "Да" is index 1.
        For Each c In {ToolStripComboBox1, ToolStripComboBox2, ToolStripComboBox3}
            c.Items.AddRange({"Нет", "Да"})
        Next
        ToolStrip1 = New ToolStrip(New ToolStripItem() {New ToolStripLabel("Разделы"), ToolStripComboBox3, New ToolStripLabel("Категории"), ToolStripComboBox1, New ToolStripLabel("Наименование"), ToolStripComboBox2})
        DataGridView1 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        DataGridView1.Columns.Add("Column1", "№")
        DataGridView1.Columns.Add("Column2", "Раздел")
        DataGridView1.Columns.Add("Column3", "Наименование в документе")
        DataGridView2 = New DataGridView() With {.Dock = DockStyle.Bottom, .Height = 200, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        DataGridView2.Columns.Add("Column4", "№")
        DataGridView2.Columns.Add("Column5", "Категория")
        Button1 = New Button() With {.Text = "Применить", .Dock = DockStyle.Bottom}
        ' DataGridView1 comes first in Controls, so it is docked last and fills what the tool
        ' strip, DataGridView2 and the button leave.
        Me.Controls.AddRange(New Control() {DataGridView1, DataGridView2, Button1, ToolStrip1})
        Me.ClientSize = New Size(600, 500)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Настройки"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Names are built from VID: above 2 adds the "P" prefix, even adds "V". For example, VID 4
        ' writes PRAZDELV and PSORTV1, and VID 1 writes RAZDEL and SORT1.
        Dim f As Object = If(Owner, Form2), p = If(VID > 2, "P", ""), v = If(VID Mod 2 = 0, "V", "")
        Dim r = "", g = ""
        ' Rows are joined with "^" in grid order, so rows "A" and "B" give "A^B", and an empty
        ' grid gives "".
        For i = 0 To DataGridView1.RowCount - 1
            r &= If(i > 0, "^", "") & DataGridView1.Item(1, i).Value
            g &= If(i > 0, "^", "") & DataGridView1.Item(2, i).Value
        Next
        ' CallByName is late-bound, so each built name must be a settable member of f.
        CallByName(f, p & "RAZDEL" & v, CallType.Set, r)
        CallByName(f, p & "RAZDEL" & v & "got", CallType.Set, g)
        ' The section combo box goes to SORT..1 and the category box to SORT..2.
        CallByName(f, p & "SORT" & v & "1", CallType.Set, CStr(ToolStripComboBox3.SelectedIndex))
        CallByName(f, p & "SORT" & v & "2", CallType.Set, CStr(ToolStripComboBox1.SelectedIndex))
        ' Only odd VID (1 or 3) writes SORT3 and KATEGORIA; the work lists ignore DataGridView2
        ' and the name sort.
        If v = "" Then
            CallByName(f, p & "SORT3", CallType.Set, CStr(ToolStripComboBox2.SelectedIndex))
            Dim k = ""
            For i = 0 To DataGridView2.RowCount - 1
                k &= If(i > 0, "^", "") & DataGridView2.Item(1, i).Value
            Next
            CallByName(f, p & "KATEGORIA", CallType.Set, k)
        End If
        Me.Close()
    End Sub
End Class

Partial Public Class Механика_редактор_профиля
    Private components As System.ComponentModel.IContainer
    Private AcadApp As Object
    Private OTM As Object
    Friend PICKET0 As String
    Private rng As New Random
    Const TopMostMsg As Integer = &H1000

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ' The support chosen (odd column of the profile grid) is shown; its kind (row 4) decides the sections rebuilt.
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Try
        Dim g = Механика.DataGridView2P, c = ToolStripComboBox1.SelectedIndex * 2 + 1
        ComboBox1.Text = CStr(g(c, 2).Value) : ComboBox2.Text = CStr(g(c, 3).Value) : ComboBox4.Text = CStr(g(c, 4).Value)
        TextBox1.Text = CStr(g(c, 6).Value) : TextBox2.Text = CStr(g(c, 12).Value) : TextBox3.Text = If(c + 1 < g.ColumnCount, CStr(g(c + 1, 8).Value), "")
        Catch
        End Try
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If ToolStripComboBox1.SelectedIndex > 0 Then ToolStripComboBox1.SelectedIndex -= 1
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        If ToolStripComboBox1.SelectedIndex < ToolStripComboBox1.Items.Count - 1 Then ToolStripComboBox1.SelectedIndex += 1
    End Sub

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        ToolTip1 = New ToolTip(components) : ToolStrip1 = New ToolStrip()
        ToolStripLabel2 = New ToolStripLabel("Опора:") : ToolStripComboBox1 = New ToolStripComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        ToolStripButton3 = New ToolStripButton("<") : ToolStripButton4 = New ToolStripButton(">") : ToolStripButton8 = New ToolStripButton("Перестроить")
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripLabel2, ToolStripComboBox1, ToolStripButton3, ToolStripButton4, ToolStripButton8})
        ContextMenuStrip1 = New ContextMenuStrip(components) : ToolStripMenuItem1 = New ToolStripMenuItem() : ToolStripComboBox2 = New ToolStripComboBox()
        ToolStripComboBox2.Items.AddRange(New Object() {"мм", "см", "м"})
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {ToolStripMenuItem1, ToolStripComboBox2})
        Label1 = New Label() With {.Text = "Тип опоры:", .Location = New Point(8, 30)} : ComboBox1 = New ComboBox() With {.Location = New Point(120, 30), .Width = 200}
        Label2 = New Label() With {.Text = "Опора:", .Location = New Point(8, 56)} : ComboBox2 = New ComboBox() With {.Location = New Point(120, 56), .Width = 200}
        Label3 = New Label() With {.Text = "Закрепление:", .Location = New Point(8, 82)} : ComboBox3 = New ComboBox() With {.Location = New Point(120, 82), .Width = 200}
        Label7 = New Label() With {.Text = "Анкерная (А/П):", .Location = New Point(8, 108)} : ComboBox4 = New ComboBox() With {.Location = New Point(120, 108), .Width = 200}
        Label4 = New Label() With {.Text = "До нижнего провода, м:", .Location = New Point(8, 134)} : TextBox1 = New TextBox() With {.Location = New Point(120, 134)}
        Label5 = New Label() With {.Text = "Отметка земли, м:", .Location = New Point(8, 160)} : TextBox2 = New TextBox() With {.Location = New Point(120, 160)}
        Label6 = New Label() With {.Text = "Длина пролёта, м:", .Location = New Point(8, 186)} : TextBox3 = New TextBox() With {.Location = New Point(120, 186)}
        Label8 = New Label() With {.Text = "Стрела, м:", .Location = New Point(8, 212)} : TextBox5 = New TextBox() With {.Location = New Point(120, 212)}
        Label9 = New Label() With {.Text = "Габарит, м:", .Location = New Point(8, 238)} : TextBox6 = New TextBox() With {.Location = New Point(120, 238)}
        TextBox4 = New TextBox() With {.Location = New Point(230, 134)}
        Button1 = New Button() With {.Text = "?", .Location = New Point(330, 30)} : Button2 = New Button() With {.Text = "-", .Location = New Point(230, 186), .Width = 30}
        Button3 = New Button() With {.Text = "+", .Location = New Point(262, 186), .Width = 30} : Button4 = New Button() With {.Text = "-", .Location = New Point(230, 160), .Width = 30}
        Button5 = New Button() With {.Text = "+", .Location = New Point(262, 160), .Width = 30}
        TrackBar1 = New TrackBar() With {.Location = New Point(8, 264), .Width = 310}
        GroupBox1 = New GroupBox() : PictureBox10 = New PictureBox()
        Controls.AddRange(New Control() {Label1, ComboBox1, Label2, ComboBox2, Label3, ComboBox3, Label7, ComboBox4, Label4, TextBox1, Label5, TextBox2, Label6, TextBox3, Label8, TextBox5, Label9, TextBox6, TextBox4, Button1, Button2, Button3, Button4, Button5, TrackBar1, ToolStrip1})
        ClientSize = New Size(420, 320)
        Name = "Механика_редактор_профиля"
        Text = "Редактор профиля"
    End Sub
End Class

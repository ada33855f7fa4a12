''' <summary>
''' Adds a catalogue position (Каталог) to the caller's grid chosen by dobavit: spec grids
''' (20 DataGridView5, 500 DataGridView500, 2 DataGridView13, 130 DataGridView130: №, name, mark,
''' maker, unit, quantity, mass, ГОСТ, -, article, assembly) or position grids (21 DataGridView4,
''' 210 DataGridView40, 22 DataGridView7: position, quantity, unit, section). The caller, disabled
''' while this is open, is enabled again on close.
''' </summary>
Public Class Добавить
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ComboBox1 lists each group from catalogue column 3 once, after "!Все" at index 0. ComboBox2
    ''' lists keys made of catalogue column 1, a space and column 10, and Button1_Click matches
    ''' those keys back to a catalogue row.
    ''' </summary>
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    ''' <summary>
    ''' dobavit must be one of 20, 500, 2, 130, 21, 210 or 22 before Add is clicked. Any other value
    ''' makes the click end without changing any grid.
    ''' </summary>
    Public dobavit As Integer
    ''' <summary>
    ''' k0 is set once at Load and is used only as the last fallback of k.
    ''' </summary>
    Private k0 As Form

    Public Sub New()
        ComboBox1 = New ComboBox() With {.Location = New Point(90, 10), .Width = 380, .DropDownStyle = ComboBoxStyle.DropDownList}
        ComboBox2 = New ComboBox() With {.Location = New Point(90, 38), .Width = 380, .DropDownStyle = ComboBoxStyle.DropDownList}
        TextBox1 = New TextBox() With {.Location = New Point(90, 66), .Text = "1"}
        CheckBox1 = New CheckBox() With {.Text = "Закрыть после добавления", .Location = New Point(12, 94), .AutoSize = True}
        CheckBox2 = New CheckBox() With {.Text = "Вставить после выделенной строки", .Location = New Point(12, 116), .AutoSize = True}
        Button1 = New Button() With {.Text = "Добавить", .Location = New Point(370, 110), .Width = 100}
        Me.Controls.AddRange(New Control() {New Label() With {.Text = "Группа", .Location = New Point(12, 13), .AutoSize = True}, ComboBox1,
            New Label() With {.Text = "Позиция", .Location = New Point(12, 41), .AutoSize = True}, ComboBox2,
            New Label() With {.Text = "Количество", .Location = New Point(12, 69), .AutoSize = True}, TextBox1, CheckBox1, CheckBox2, Button1})
        Me.AcceptButton = Button1
        Me.ClientSize = New Size(482, 145)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "Добавить позицию"
    End Sub

    Private ReadOnly Property Каталог As DataGridView
        Get
            Return Первоначальная_База.DataGridView2
        End Get
    End Property

    ' The caller: the owner, else the form that disabled itself for this dialog, else the one
    ' active when this opened.
    Private ReadOnly Property k As Form
        Get
            If Owner IsNot Nothing Then Return Owner
            For Each f As Form In Application.OpenForms
                ' When several disabled forms are open, the first one in Application.OpenForms
                ' order is taken.
                If Not f.Enabled Then Return f
            Next
            Return k0
        End Get
    End Property

    Private Sub Добавить_Load(sender As Object, e As EventArgs) Handles Me.Load
        k0 = ActiveForm
        ComboBox1.Items.Add("!Все")
        For Each r As DataGridViewRow In Каталог.Rows
            If Not ComboBox1.Items.Contains(r.Cells(3).Value.ToString) Then ComboBox1.Items.Add(r.Cells(3).Value.ToString)
        Next
        ' Setting index 0 raises SelectedIndexChanged, which fills ComboBox2 with every catalogue
        ' row before the dialog is first seen.
        ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ComboBox2.Items.Clear()
        For Each r As DataGridViewRow In Каталог.Rows
            If ComboBox1.SelectedIndex = 0 OrElse r.Cells(3).Value.ToString = ComboBox1.Text Then ComboBox2.Items.Add(r.Cells(1).Value.ToString & " " & r.Cells(10).Value.ToString)
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A period is turned into a comma before the checks, so "1.5" is tested and stored as
        ' "1,5".
        Dim q = TextBox1.Text.Replace(".", ",")
        If ComboBox2.Text = "" Then MsgBox("Выберите позицию!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
        If Not IsNumeric(q) OrElse CDbl(q) <= 0 Then MsgBox("Введите количество!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
        Dim c As DataGridViewRow = Nothing
        For Each r As DataGridViewRow In Каталог.Rows
            If r.Cells(1).Value.ToString & " " & r.Cells(10).Value.ToString = ComboBox2.Text Then c = r : Exit For
        Next
        ' For dobavit 130, IndexOf gives 3 and Choose(4, ...) gives "DataGridView130". An unknown
        ' value gives -1, Choose(0, ...) returns Nothing, and the next line exits.
        Dim имя = Choose(Array.IndexOf({20, 500, 2, 130, 21, 210, 22}, dobavit) + 1, "DataGridView5", "DataGridView500", "DataGridView13", "DataGridView130", "DataGridView4", "DataGridView40", "DataGridView7")
        If c Is Nothing OrElse k Is Nothing OrElse имя Is Nothing Then Exit Sub
        Dim g As DataGridView = Элемент(k, имя)
        ' With CheckBox2 off, the row goes last but before the new-row placeholder. For example, 5
        ' rows plus the placeholder give Rows.Count 6, so n = 5.
        Dim n = If(CheckBox2.Checked AndAlso g.CurrentCell IsNot Nothing, g.CurrentCell.RowIndex + 1, g.Rows.Count - If(g.AllowUserToAddRows, 1, 0))
        g.Rows.Insert(n, 1)
        Dim ед = c.Cells(13).Value.ToString.Replace("м2", "м²").Replace("м3", "м³")
        If Array.IndexOf({20, 500, 2, 130}, dobavit) >= 0 Then
            ' Row 0 is numbered "1", and any other row continues from the row above. The loop then
            ' renumbers the sub-numbers that follow. With "3.4" above and "3.5", "3.6" below, the
            ' new row becomes "3.5" and the others become "3.6" and "3.7". It stops at an empty
            ' number or at one with no period.
            g.Item(0, n).Value = If(n = 0, "1", Номер(g.Item(0, n - 1).Value))
            For i = n + 1 To g.RowCount - 1
                If g.Item(0, i).Value Is Nothing OrElse Not g.Item(0, i).Value.ToString.Contains(".") Then Exit For
                g.Item(0, i).Value = Номер(g.Item(0, i - 1).Value)
            Next
            Dim есть = c.Cells(2).Value.ToString <> ""
            ' When catalogue column 2 has text, it becomes the name and column 1 becomes the mark.
            ' Otherwise column 1 is the name and the mark is left empty.
            g.Item(1, n).Value = c.Cells(If(есть, 2, 1)).Value.ToString
            g.Item(2, n).Value = If(есть, c.Cells(1).Value.ToString, "")
            g.Item(3, n).Value = c.Cells(10).Value.ToString
            g.Item(4, n).Value = ед
            g.Item(5, n).Value = q
            ' Mass is divided by 1000 and given three decimals, so 2500 becomes "2.500" with the
            ' current culture's separator. A non-numeric mass leaves column 6 empty.
            If IsNumeric(c.Cells(4).Value) Then g.Item(6, n).Value = Format(CDbl(c.Cells(4).Value) / 1000, "0.000")
            g.Item(7, n).Value = c.Cells(12).Value.ToString
            g.Item(9, n).Value = c.Cells(21).Value.ToString.Split("^")(0)
            g.Item(10, n).Value = c.Cells(20).Value.ToString
        Else
            Dim p As DataGridViewComboBoxCell = TryCast(g.Item(0, n), DataGridViewComboBoxCell)
            ' The position text is added to the combo cell's own items first, because the value
            ' set at the end of this branch must be among them.
            If p IsNot Nothing AndAlso Not p.Items.Contains(ComboBox2.Text) Then p.Items.Add(ComboBox2.Text)
            g.Item(1, n).Value = q
            g.Item(2, n).Value = ед
            ' For 21 and 210 the section is copied from the row above. The first row and grid 22
            ' leave it empty.
            If dobavit <> 22 AndAlso n > 0 Then g.Item(3, n).Value = g.Item(3, n - 1).Value
            g.Item(0, n).Value = ComboBox2.Text
        End If
        If CheckBox1.Checked Then Me.Close()
    End Sub

    ' The number after prev within its section: "3.4" gives "3.5", a section head "3" gives "3.1".
    Private Shared Function Номер(prev As Object) As String
        ' Val reads only the leading number after the last period, so "3.10" gives "3.11". An
        ' empty prev gives ".1".
        Dim s = If(prev, "").ToString, i = s.LastIndexOf(".")
        Return If(i < 0, s & ".1", s.Substring(0, i + 1) & (Val(s.Substring(i + 1)) + 1))
    End Function

    Private Sub Добавить_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' k is evaluated again here, so the form re-enabled is the Owner, or else the first
        ' disabled form.
        Dim f = k
        If f IsNot Nothing Then f.Enabled = True
    End Sub
End Class

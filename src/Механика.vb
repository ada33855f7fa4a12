Partial Public Class Механика
    Private components As System.ComponentModel.IContainer
    Public stolbec As Integer
    Public Activdoc99 As Object
    Public MOZHNO As Integer
    Public MASPROVODP(0) As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    ' Record of a wire in MASPROVODP (by row of DataGridView8P), fields by "^":
    ' 0 name, 1 E МПа, 2 α 1/°C, 3 γ own weight, 4 γ with ice (Н/м·мм²), 5 σ allowed МПа, 16 spans of the section.
    Sub IZM(i As Integer)
        DataGridView1P.Columns(i).HeaderCell.Tag = 1
    End Sub

    ' Ruling span (row 9) of every span of the route grid, by anchored section: a section ends at
    ' a support marked "А" (row 4) or at the last support; span lengths are in row 8.
    Sub PERDLIN()
        Dim a As Integer = 1
        For c As Integer = 3 To DataGridView1P.ColumnCount - 1 Step 2
            If c + 2 > DataGridView1P.ColumnCount - 1 OrElse CStr(DataGridView1P(c, 4).Value) = "А" Then PRIVPROLET(DataGridView1P, a, c) : a = c
        Next
    End Sub

    Shared Function PRIVPROLET(g As DataGridView, xx As Integer, yy As Integer) As Double
        Dim s3 As Double = 0, s1 As Double = 0, l As Double
        For c As Integer = xx + 1 To yy - 1 Step 2
            If Double.TryParse(CStr(g(c, 8).Value), l) Then s3 += l ^ 3 : s1 += l
        Next
        If s1 = 0 Then Return 0
        For c As Integer = xx + 1 To yy - 1 Step 2
            g(c, 9).Value = Format(Math.Sqrt(s3 / s1), "0.00")
        Next
        Return Math.Sqrt(s3 / s1)
    End Function

    Sub PROVERKIRASCHETALINIA(ByRef sErr As String)
        If DataGridView8P.RowCount = 0 Then sErr = "Не выбраны провода/тросы!!!" : Exit Sub
        If MASPROVODP.Length < DataGridView8P.RowCount Then sErr = "Не выполнен расчёт проводов!!!" : Exit Sub
        For c As Integer = 2 To DataGridView2P.ColumnCount - 1 Step 2
            If Not IsNumeric(DataGridView2P(c, 8).Value) Then sErr = "Не задана длина пролёта у опоры " & DataGridView2P(c - 1, 0).Value & "!!!" : Exit Sub
        Next
    End Sub

    ' Anchored section from support column xx to yy: ruling span into row 9 of its spans, and per regime
    ' (ComboBox50P order) σ and γ of each wire into rows 19+2m / 20+2m of its supports ("^" by wire).
    ' The allowed stress holds at ice or, when that overstresses the wire at the minimum temperature, there;
    ' overstressed = 1 when a stress still exceeds it.
    Sub RASCHETPROVOD1(xx As Integer, yy As Integer, ByRef overstressed As Integer)
        overstressed = 0
        Dim Lr As Double = PRIVPROLET(DataGridView2P, xx, yy)
        Dim t() As Double = {TextBox34.Text, TextBox1.Text, TextBox2.Text, 15, 70, TextBox3.Text}
        Dim r(11) As String
        For k As Integer = 0 To DataGridView8P.RowCount - 1
            Dim f() As String = MASPROVODP(k).Split("^")
            Dim E As Double = f(1), a As Double = f(2), g1 As Double = f(3), g7 As Double = f(4), sd As Double = f(5)
            Dim g0 As Double = g7, t0 As Double = t(0)
            If SOST(sd, g7, t(0), g1, t(2), E, a, Lr) > sd Then g0 = g1 : t0 = t(2)
            For m As Integer = 0 To 5
                Dim g As Double = If(m = 0, g7, g1)
                Dim s As Double = SOST(sd, g0, t0, g, t(m), E, a, Lr)
                If s > sd * 1.0001 Then overstressed = 1
                r(2 * m) &= If(k = 0, "", "^") & Format(s, "0.000") : r(2 * m + 1) &= If(k = 0, "", "^") & Format(g, "0.000000")
            Next
        Next
        For c As Integer = xx To yy Step 2
            For j As Integer = 0 To 11
                DataGridView2P(c, 19 + j).Value = r(j)
            Next
        Next
    End Sub

    ' State equation of a wire: stress at load g, temperature t from σm at gm, tm (Newton's method).
    Shared Function SOST(sm As Double, gm As Double, tm As Double, g As Double, tt As Double, E As Double, a As Double, L As Double) As Double
        Dim A0 As Double = sm - gm ^ 2 * E * L ^ 2 / (24 * sm ^ 2) - a * E * (tt - tm), B As Double = g ^ 2 * E * L ^ 2 / 24, s As Double = Math.Max(A0, 0) + B ^ (1 / 3) + 1
        For i As Integer = 1 To 100
            s -= (s ^ 3 - A0 * s ^ 2 - B) / (3 * s ^ 2 - 2 * A0 * s)
        Next
        Return s
    End Function
    ' РАСЧЕТ (F5): the span is calculated by Form2's wire calculation (its ToolStripButton28) on the
    ' same-named inputs of this page and the climate panel; its results (DataGridView11), stresses and sags (12)
    ' and mounting table (15) come back into DataGridView1R, 3R and 4R.
    Private Sub ToolStripButton28_Click(sender As Object, e As EventArgs) Handles ToolStripButton28.Click
        Dim f = Form2, all As New List(Of Control)
        VSE(TabPage1, all) : VSE(SplitContainer10.Panel1, all)
        For Each k In {GetType(ComboBox), GetType(TextBox), GetType(DataGridView)}
            For Each c In all.Where(Function(x) x.GetType() Is k AndAlso x IsNot DataGridView8)
                Dim t = f.Controls.Find(c.Name, True)
                If t.Length = 0 OrElse t(0).GetType() IsNot k Then Continue For
                If k Is GetType(DataGridView) Then KOPIR(c, t(0), False) Else t(0).Text = c.Text
            Next
        Next
        ' Form2's wire list holds name, -, current tick, number (here columns 1, 3, 4).
        f.DataGridView8.Rows.Clear()
        For Each r As DataGridViewRow In DataGridView8.Rows
            If Not r.IsNewRow Then f.DOBPROVOD(r.Cells(1).Value, CBool(If(r.Cells(3).Value, False)), r.Cells(4).Value)
        Next
        f.ToolStripButton28.PerformClick()
        KOPIR(f.DataGridView11, DataGridView1R, True) : KOPIR(f.DataGridView12, DataGridView3R, True) : KOPIR(f.DataGridView15, DataGridView4R, True)
    End Sub

    ' F5 runs РАСЧЕТ while its page is shown, as F5 does in Form2 (its Form1_KeyDown).
    Private Sub Механика_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 AndAlso TabControl1.SelectedTab Is TabPage1 Then ToolStripButton28.PerformClick()
    End Sub

    ' What Form2 fills for a project: voltage, pole marks, stands and heights, wire choices, wire data, coefficients.
    Shared ReadOnly PROEKTPOLYA As String() = {"ComboBox29", "ComboBox30", "ComboBox31", "ComboBox21", "ComboBox22", "TextBox20", "TextBox28", "DataGridView8", "DataGridView9", "DataGridView14"}
    Dim PEREDACHA As Boolean

    ' ЗАПОЛНИТЬ: Form2's ToolStripButton30 reads the route section (poles TextBox30–31 of ComboBox9's line) from
    ' its drawing; the poles, span, project and what goes with it, and the crossing number come back.
    Private Sub ToolStripButton30_Click(sender As Object, e As EventArgs) Handles ToolStripButton30.Click
        Dim f = Form2
        f.ComboBox9.Text = ComboBox9.Text : f.TextBox30.Text = TextBox30.Text : f.TextBox31.Text = TextBox31.Text
        f.ToolStripButton30.PerformClick()
        IZFORM2(f, "TextBox26", "TextBox27", "TextBox32", "TextBox45", "ComboBox11") : IZFORM2(f, PROEKTPOLYA)
    End Sub

    ' A project chosen: Form2's ComboBox11_SelectedIndexChanged fills what goes with it, which comes back.
    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        If PEREDACHA Then Exit Sub
        Dim f = Form2
        f.TextBox6.Text = TextBox6.Text
        If Not f.ComboBox11.Items.Contains(ComboBox11.Text) Then f.ComboBox11.Items.Add(ComboBox11.Text)
        f.ComboBox11.Text = ComboBox11.Text
        IZFORM2(f, PROEKTPOLYA)
    End Sub

    ' The voltage goes to Form2's, whose handler sets the clearances by it (Gabar, GabarK).
    Private Sub ComboBox29_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox29.SelectedIndexChanged
        If Not PEREDACHA Then Form2.ComboBox29.Text = ComboBox29.Text
    End Sub

    ' Same-named boxes and grids of Form2 into this window (a list box with its list); its wire list
    ' (name, -, tick, number) into columns 1, 3, 4 here. This window's own handlers keep still meanwhile.
    Sub IZFORM2(f As Form2, ParamArray names() As String)
        PEREDACHA = True
        Try
            For Each n In names
                Dim t = f.Controls.Find(n, True)
                If t.Length = 0 Then Continue For
                Dim a = t(0), b = Controls.Find(n, True)(0)
                If a Is f.DataGridView8 Then
                    DataGridView8.Rows.Clear()
                    For Each r As DataGridViewRow In f.DataGridView8.Rows
                        Dim i = DataGridView8.Rows.Add()
                        CType(DataGridView8(1, i), DataGridViewComboBoxCell).Items.AddRange(CType(r.Cells(0), DataGridViewComboBoxCell).Items.Cast(Of Object).ToArray())
                        DataGridView8(1, i).Value = r.Cells(0).Value : DataGridView8(3, i).Value = r.Cells(2).Value : DataGridView8(4, i).Value = r.Cells(3).Value
                    Next
                ElseIf TypeOf a Is DataGridView Then
                    KOPIR(a, b, False)
                Else
                    If TypeOf a Is ComboBox Then CType(b, ComboBox).Items.Clear() : CType(b, ComboBox).Items.AddRange(CType(a, ComboBox).Items.Cast(Of Object).ToArray())
                    b.Text = a.Text : b.ForeColor = a.ForeColor
                End If
            Next
        Finally
            PEREDACHA = False
        End Try
    End Sub

    ' Приведённый пролёт: Form2's routine, with this window's lines; the result comes into this TextBox32.
    Private Sub PictureBox59_Click(sender As Object, e As EventArgs) Handles PictureBox59.Click
        Form2.PRIVEDPROLET(Me, ComboBox9)
    End Sub

    ' Crossings (Параметры пересечений) are added, deleted and edited by Механика_Редактор_опоры's routines.
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Механика_Редактор_опоры.DOBPERESECH(ComboBox6, DataGridView51R)
    End Sub

    Private Sub DataGridView51R_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView51R.CellClick
        Механика_Редактор_опоры.DataGridView51R_CellClick(sender, e)
    End Sub

    Private Sub DataGridView51R_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView51R.EditingControlShowing
        Механика_Редактор_опоры.editStart3(sender, e)
    End Sub

    Shared Sub VSE(c As Control, l As List(Of Control))
        For Each x As Control In c.Controls
            l.Add(x) : VSE(x, l)
        Next
    End Sub

    ' Rows of a into b; with cols b takes a's columns, else values go by column index.
    Shared Sub KOPIR(a As DataGridView, b As DataGridView, cols As Boolean)
        b.Rows.Clear() : b.AllowUserToAddRows = a.AllowUserToAddRows
        If cols Then
            b.Columns.Clear()
            For Each c As DataGridViewColumn In a.Columns
                b.Columns.Add(c.Name, c.HeaderText)
            Next
        End If
        For Each r As DataGridViewRow In a.Rows
            If r.IsNewRow Then Continue For
            Dim i = b.Rows.Add()
            For j = 0 To Math.Min(a.ColumnCount, b.ColumnCount) - 1
                b(j, i).Value = r.Cells(j).Value
            Next
        Next
    End Sub
    ' Редактор опоры: the supports (odd columns) of the route grid, the current one selected.
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click, ToolStripButton25.Click, ToolStripMenuItem2.Click
        Dim f = Механика_Редактор_опоры
        f.ToolStripComboBox1.Items.Clear()
        For k = 1 To DataGridView1P.ColumnCount - 1 Step 2
            f.ToolStripComboBox1.Items.Add(DataGridView1P.Columns(k).HeaderText)
        Next
        f.Show()
        Dim c = If(DataGridView1P.CurrentCell Is Nothing, 1, DataGridView1P.CurrentCell.ColumnIndex)
        If f.ToolStripComboBox1.Items.Count > 0 Then f.ToolStripComboBox1.SelectedIndex = Math.Min(Math.Max(c - 1, 0) \ 2, f.ToolStripComboBox1.Items.Count - 1)
    End Sub

    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click, ToolStripButton4.Click
        Механика_редактор_профиля.Show()
    End Sub
End Class

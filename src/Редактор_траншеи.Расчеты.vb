' Reads and writes the section, crossing, joint pit and metal records kept in
' Первоначальная_База.DataGridView8, and recomputes the remainder area of each section grid.
' Запись finds a record by name and type and fills the tab's name, picture and owner fields.
' PEREKLT, PEREKLU and PEREKLM then split its column 3 and column 5 strings into BazaT, text boxes
' or a grid through Спец. Going the other way, СпецСтрока turns a spec grid back into a record
' string, which BAZAIZM and BAZAIZMD store only while their MOZHNOIZM flag is nonzero. PEREKLT
' keeps MOZHNOIZMT at 0 during its load and sets it to 1 only after a complete load.
Imports System.Text.RegularExpressions
Partial Public Class Редактор_траншеи
    Dim rr, colum As Integer

    ' Remainder row ("Остаток" tooltip, column 2) = section area h·(b1+b2)/2 less the areas of the other layers and slabs.
    Private Sub ПлощадьОстатка(g As DataGridView, h As TextBox, b1 As TextBox, b2 As TextBox)
        ' The section is a trapezoid, h·(b1+b2)/2, and an empty b2 makes it a rectangle of width
        ' b1. For h=2, b1=1 and b2=3 this gives 2·4/2 = 4. CDbl throws on an empty or non-numeric
        ' h or b1.
        Dim s As Double = CDbl(h.Text) * (CDbl(b1.Text) + CDbl(If(b2.Text = "", b1.Text, b2.Text))) / 2
        Dim strokaOstatka As Integer = -1
        ' If several rows carry the "Остаток" tooltip, only the last one gets the result. Layer,
        ' slab and pipe rows are subtracted only when column 2 holds a number, so 4 − 1.5 − 0.5
        ' leaves 2.
        For i As Integer = 0 To g.RowCount - 1
            If g.Item(1, i).ToolTipText = "Остаток" Then
                strokaOstatka = i
            ElseIf (g.Item(8, i).Value = "Слой" Or g.Item(8, i).Value = "Плита" Or g.Item(8, i).Value = "Труба") AndAlso IsNumeric(g.Item(2, i).Value) Then
                s -= CDbl(g.Item(2, i).Value)
            End If
        Next
        ' Without a remainder row nothing is written. The value is formatted to three decimals,
        ' for example "2.000" with the culture's separator.
        If strokaOstatka >= 0 Then g.Item(2, strokaOstatka).Value = Format(s, "0.000")
    End Sub
    ''' <summary>
    ''' There is one wrapper per tab, each with that tab's grid and its height and width boxes.
    ''' </summary>
    Private Sub PLOSHAD()
        ПлощадьОстатка(DataGridView1, TextBox1, TextBox2, TextBox3)
    End Sub
    Private Sub PLOSHADT()
        ПлощадьОстатка(DataGridView1T, TextBox1T, TextBox2T, TextBox3T)
    End Sub
    Private Sub PLOSHADD()
        ПлощадьОстатка(DataGridView1D, TextBox1D, TextBox2D, TextBox3D)
    End Sub

    ' A section's spec grid back into its record string (as ComboBox2_SelectedIndexChanged reads it):
    ' name*1*c2*c3*unit*c5*c6*1*type*c9[*tag pair]; records joined by "^".
    Private Function СпецСтрока(g As DataGridView) As String
        ' Positions 2 and 8 are always "1", and column 7 is not read. Superscript units become
        ' "м2" and "м3". An empty grid gives "", and a row whose column-2 cell has a tag gets that
        ' tag as an eleventh field.
        Dim r As New List(Of String)
        For i As Integer = 0 To g.RowCount - 1
            Dim t As String = String.Join("*", g.Item(1, i).Value & "", "1", g.Item(2, i).Value & "", g.Item(3, i).Value & "", (g.Item(4, i).Value & "").Replace("м²", "м2").Replace("м³", "м3"), g.Item(5, i).Value & "", g.Item(6, i).Value & "", "1", g.Item(8, i).Value & "", g.Item(9, i).Value & "")
            If g.Item(2, i).Tag & "" <> "" Then t &= "*" & g.Item(2, i).Tag
            r.Add(t)
        Next
        Return String.Join("^", r)
    End Function
    Private Sub BAZAIZM(k As Integer)
        ' This guard keeps a load from writing half-built grids back into Baza.
        If MOZHNOIZM = 0 Or ComboBox2.SelectedIndex < 0 Then Exit Sub
        Baza(ComboBox2.SelectedIndex, 6) = СпецСтрока(DataGridView1)
        CPECIZM()
    End Sub
    Private Sub BAZAIZMD(k As Integer)
        If MOZHNOIZMD = 0 Or ComboBox2D.SelectedIndex < 0 Then Exit Sub
        BazaD(ComboBox2D.SelectedIndex, 6) = СпецСтрока(DataGridView1D)
        CPECIZMD()
    End Sub

    ' Record of type typ named nm in the Траншея grid: its row, name box, picture and owner fields (column 10).
    Private Function Запись(nm As String, typ As String, name As TextBox, pic As PictureBox, owner As ComboBox, t2 As TextBox, t3 As TextBox, t4 As TextBox) As Integer
        ' Only the first row matching both name (column 1) and type (column 2) is used, and -1
        ' means the grid has no such record.
        For st As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
            If Первоначальная_База.DataGridView8.Item(1, st).Value = nm And Первоначальная_База.DataGridView8.Item(2, st).Value = typ Then
                name.Text = nm
                Try
                    ' The old image is disposed before loading. If the file is missing or
                    ' unreadable, the catch sets the picture to Nothing, so the box never keeps a
                    ' disposed image.
                    If pic.Image IsNot Nothing Then pic.Image.Dispose()
                    pic.Image = Image.FromFile(put + Первоначальная_База.DataGridView8.Item(4, st).Value)
                Catch
                    pic.Image = Nothing
                End Try
                ' Appending "^^^" makes sure the split gives at least four parts, so an empty
                ' field fills all four boxes with "".
                Dim v() As String = (Первоначальная_База.DataGridView8.Item(10, st).Value & "^^^").Split("^")
                owner.Text = v(0) : t2.Text = v(1) : t3.Text = v(2) : t4.Text = v(3)
                Return st
            End If
        Next
        Return -1
    End Function

    Private Sub PEREKLT()
        MOZHNOIZMT = 0
        ComboBox2T.Items.Clear()
        ' All 201 rows of BazaT are cleared, so sections left from the previous crossing cannot
        ' remain.
        For r As Integer = 0 To 200 : For c As Integer = 0 To 6 : BazaT(r, c) = "" : Next : Next
        Dim st = Запись(ComboBox1T.Text, "Коммуникация", TextBox30T, PictureBox1T, ComboBox31T, TextBox32T, TextBox33T, TextBox34T)
        ' With no record, or no sections, the list stays empty and MOZHNOIZMT stays 0.
        If st < 0 OrElse Первоначальная_База.DataGridView8.Item(3, st).Value & "" = "" Then CPECIZMT() : Exit Sub
        ' Sections are separated by "#" and fields by "^". The first six fields go to columns 0 to
        ' 5, and the rest are joined again as the spec. For "a^b^c^d^e^f^r1^r2" column 6 gets
        ' "r1^r2". A section with fewer than six fields throws.
        Dim u() As String = Первоначальная_База.DataGridView8.Item(3, st).Value.ToString.Split("#")
        For L As Integer = 0 To u.Length - 1
            Dim s() As String = u(L).Split("^")
            For c As Integer = 0 To 5 : BazaT(L, c) = s(c) : Next
            BazaT(L, 6) = String.Join("^", s, 6, s.Length - 6)
            ' Item L of ComboBox2T matches row L of BazaT.
            ComboBox2T.Items.Add("Участок №" & (L + 1))
        Next
        CPECIZMT()
        MOZHNOIZMT = 1
    End Sub

    ' Joint pit: params (column 5) and cable spec (column 3: col1*flag*col4*col5*col6*flag*col8*col10) as Button2U writes them.
    Private Sub PEREKLU()
        DataGridView2U.Rows.Clear()
        ' Button2U saves to this row, so it must point at the record shown.
        bnomerU = Запись(ComboBox1U.Text, "Муфта", TextBox30U, PictureBox1U, ComboBox31U, TextBox32U, TextBox33U, TextBox34U)
        If bnomerU < 0 Then Exit Sub
        ' The record's own picture, as the other tabs' loaders keep it, so a save leaves it in field 4.
        PamkartinkaU = If(PictureBox1U.Image Is Nothing, "", put + Первоначальная_База.DataGridView8.Item(4, bnomerU).Value) : PamkartinkaUOLD = PamkartinkaU
        ' Eight extra "^" make sure there are at least nine parts. The order matches
        ' ПараметрыМуфты, and field 3 checks CheckBox1U only when it is "1".
        Dim p() As String = (Первоначальная_База.DataGridView8.Item(5, bnomerU).Value & "^^^^^^^^").Split("^")
        TextBox20U.Text = p(0) : TextBox21U.Text = p(1) : TextBox22U.Text = p(2) : CheckBox1U.Checked = p(3) = "1"
        TextBox23U.Text = p(4) : TextBox24U.Text = p(5) : TextBox25U.Text = p(6) : TextBox26U.Text = p(7) : TextBox27U.Text = p(8)
        Спец(DataGridView2U, Первоначальная_База.DataGridView8.Item(3, bnomerU).Value & "")
    End Sub
    Dim bnomerM As Integer
    Private Sub PEREKLM()
        DataGridView2M.Rows.Clear()
        bnomerM = Запись(ComboBox1M.Text, "Металлоконструкции", TextBox30M, PictureBox1M, ComboBox31M, TextBox32M, TextBox33M, TextBox34M)
        If bnomerM >= 0 Then Спец(DataGridView2M, Первоначальная_База.DataGridView8.Item(3, bnomerM).Value & "")
        ' The path is remembered the same way in both variables, so a save with an unchanged
        ' picture copies no file.
        If bnomerM >= 0 Then PamkartinkaM = If(PictureBox1M.Image Is Nothing, "", put + Первоначальная_База.DataGridView8.Item(4, bnomerM).Value) : PamkartinkaMOLD = PamkartinkaM
    End Sub
    Private Sub Спец(g As DataGridView, s As String)
        If s = "" Then Exit Sub
        Dim кN = If(g Is DataGridView2M, 3, 4) ' N and unit: columns 3/4 in the metal grid, 4/5 in the others
        For Each z In s.Split("^")
            ' Padding with seven "*" gives at least eight parts. A flag counts as set for any
            ' value but "0", an empty one included. For "A*1*5*м*x*0*y*z" the first flag is True
            ' and the second False.
            Dim m() As String = (z & "*******").Split("*")
            g.Rows.Add()
            Dim i = g.RowCount - 1
            g.Item(0, i).Value = CStr(i + 1) : g.Item(1, i).Value = m(0) : g.Item(2, i).Value = m(1) <> "0" : g.Item(кN, i).Value = m(2)
            g.Item(кN + 1, i).Value = m(3) : g.Item(6, i).Value = m(4) : g.Item(7, i).Value = m(5) <> "0" : g.Item(8, i).Value = m(6) : g.Item(10, i).Value = m(7)
        Next
    End Sub

    ' Quantity cells of DataGridView2M (columns 3 and 5): digits and one decimal comma.
    Public Sub CellEditing2m(sender As Object, e As EventArgs)
        Dim N As TextBox = sender
        Dim t As String = Regex.Replace(N.Text.Replace(".", ","), "[^0-9,]", "")
        ' A dot becomes a comma and every other non-digit is dropped, so "12.5a" becomes "12,5".
        ' The caret is limited to the new length, and the change event that follows finds nothing
        ' left to change.
        If t <> N.Text Then Dim p = N.SelectionStart : N.Text = t : N.SelectionStart = Math.Min(p, t.Length)
    End Sub
    ' Opening fills the six record lists (and loads their first records) from the Траншея grid through the group filter "!Все".
    Private Sub Редактор_траншеи_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing the index first makes setting "!Все" a real change, so its selection event runs
        ' even if it was already selected.
        ToolStripComboBox2.SelectedIndex = -1
        ToolStripComboBox2.SelectedItem = "!Все"
    End Sub
    Private Sub ComboBox1T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1T.SelectedIndexChanged
        PEREKLT()
    End Sub
    Private Sub ComboBox1U_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1U.SelectedIndexChanged
        PEREKLU()
    End Sub
    Private Sub ComboBox1M_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1M.SelectedIndexChanged
        PEREKLM()
    End Sub
    ' Spec "ДОБАВИТЬ" of the other sections: Добавить_КЛ writes into their grids by Varint (D 3, U 4, G 7, M 9, узел 10, P 11, O 12).
    Private Sub ДобавитьВСпец(sender As Object, e As EventArgs) Handles ToolStripButton11.Click, ToolStripButton20.Click, ToolStripButton16.Click, ToolStripButton18.Click, ToolStripButton1.Click, ToolStripButton1P.Click, ToolStripButton1O.Click
        Добавить_КЛ.Varint = {3, 4, 7, 9, 10, 11, 12}(Array.IndexOf({ToolStripButton11, ToolStripButton20, ToolStripButton16, ToolStripButton18, ToolStripButton1, ToolStripButton1P, ToolStripButton1O}, sender))
        ' The group list is built only once: two fixed entries, then each distinct value of column
        ' 3 of DataGridView6.
        If Добавить_КЛ.ComboBox1.Items.Count = 0 Then
            Добавить_КЛ.ComboBox1.Items.AddRange({"!Все", "!Кабельная продукция"})
            For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                If Not Добавить_КЛ.ComboBox1.Items.Contains(Первоначальная_База.DataGridView6.Item(3, i).Value) Then Добавить_КЛ.ComboBox1.Items.Add(Первоначальная_База.DataGridView6.Item(3, i).Value)
            Next
            Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
        End If
        Добавить_КЛ.Show()
        ' This form stays disabled while Добавить_КЛ is open.
        Me.Enabled = False
    End Sub
    ' Spec "Очистить" of the other sections.
    Private Sub ОчиститьСпец(sender As Object, e As EventArgs) Handles ToolStripButton12.Click, ToolStripButton21.Click, ToolStripButton17.Click, ToolStripButton19.Click, ToolStripButton2.Click, ToolStripButton2P.Click, ToolStripButton2O.Click
        ' The two arrays are parallel, so the button's index picks the grid. Both must keep the
        ' same order.
        Dim g = {DataGridView1D, DataGridView2U, DataGridView2G, DataGridView2M, DataGridView100, DataGridView2P, DataGridView2O}(Array.IndexOf({ToolStripButton12, ToolStripButton21, ToolStripButton17, ToolStripButton19, ToolStripButton2, ToolStripButton2P, ToolStripButton2O}, sender))
        If MsgBox("Вы уверены, что хотите ОЧИСТИТЬ спецификацию???", MsgBoxStyle.YesNo + MsgBoxStyle.Question + TopMostMsg, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
        g.Rows.Clear()
        ' Only the road grid is written back, and it stores an empty spec for the current section.
        If g Is DataGridView1D Then BAZAIZMD(-1)
    End Sub
    ' ВВЕРХ / ВНИЗ of the crossing spec (DataGridView1T): the row moves, its number stays with the place.
    Private Sub СдвигT(sender As Object, e As EventArgs) Handles ToolStripButton9.Click, ToolStripButton10.Click
        If DataGridView1T.CurrentRow Is Nothing Then Exit Sub
        ' ToolStripButton9 moves the row up, and the other button moves it down.
        Dim i = DataGridView1T.CurrentRow.Index, j = i + If(sender Is ToolStripButton9, -1, 1)
        If j < 0 Or j >= DataGridView1T.RowCount Then Exit Sub
        ' Column 0 is swapped back after the move, so numbers stay with positions. Moving row 2 up
        ' leaves 1 and 2 in order.
        Dim r = DataGridView1T.Rows(i), n = DataGridView1T.Item(0, j).Value
        DataGridView1T.Rows.Remove(r) : DataGridView1T.Rows.Insert(j, r)
        DataGridView1T.Item(0, i).Value = DataGridView1T.Item(0, j).Value : DataGridView1T.Item(0, j).Value = n
        ' The current cell follows the moved row, so repeated clicks keep moving the same row.
        DataGridView1T.CurrentCell = DataGridView1T.Item(1, j)
    End Sub
    ' Picture of the record in every tab: 10 clears it, 11 takes a file (copied on save), through the road tab's bodies.
    Private Sub КартинкаУбрать(sender As Object, e As EventArgs) Handles Button10.Click, Button10D.Click, Button10U.Click, Button10G.Click, Button10M.Click, Button10O.Click, Button10P.Click
        ' Select Case True runs the first case whose sender test holds, one per tab.
        Select Case True
            Case sender Is Button10 : КартинкаОчистить(ComboBox1, PictureBox1, Pamkartinka)
            Case sender Is Button10D : КартинкаОчистить(ComboBox1D, PictureBox1D, PamkartinkaD)
            Case sender Is Button10U : КартинкаОчистить(ComboBox1U, PictureBox1U, PamkartinkaU)
            Case sender Is Button10G : КартинкаОчистить(ComboBox1G, PictureBox1G, PamkartinkaG)
            Case sender Is Button10M : КартинкаОчистить(ComboBox1M, PictureBox1M, PamkartinkaM)
            Case sender Is Button10O : КартинкаОчистить(ComboBox1O, PictureBox1O, PamkartinkaO)
            Case sender Is Button10P : КартинкаОчистить(ComboBox1P, PictureBox1P, PamkartinkaP)
        End Select
    End Sub
    ''' <summary>
    ''' The previous path is passed along with the current one, because the save copies a file only
    ''' when the previous one was empty.
    ''' </summary>
    Private Sub КартинкаВыбрать(sender As Object, e As EventArgs) Handles Button11.Click, Button11D.Click, Button11U.Click, Button11G.Click, Button11M.Click, Button11O.Click, Button11P.Click
        Select Case True
            Case sender Is Button11 : КартинкаОбзор(ComboBox1, PictureBox1, Pamkartinka, PamkartinkaOLD)
            Case sender Is Button11D : КартинкаОбзор(ComboBox1D, PictureBox1D, PamkartinkaD, PamkartinkaDOLD)
            Case sender Is Button11U : КартинкаОбзор(ComboBox1U, PictureBox1U, PamkartinkaU, PamkartinkaUOLD)
            Case sender Is Button11G : КартинкаОбзор(ComboBox1G, PictureBox1G, PamkartinkaG, PamkartinkaGOLD)
            Case sender Is Button11M : КартинкаОбзор(ComboBox1M, PictureBox1M, PamkartinkaM, PamkartinkaMOLD)
            Case sender Is Button11O : КартинкаОбзор(ComboBox1O, PictureBox1O, PamkartinkaO, PamkartinkaOOLD)
            Case sender Is Button11P : КартинкаОбзор(ComboBox1P, PictureBox1P, PamkartinkaP, PamkartinkaPOLD)
        End Select
    End Sub
End Class

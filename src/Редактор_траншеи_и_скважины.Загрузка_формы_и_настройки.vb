' Fills this form's filter combo boxes on load from two grids on the Первоначальная_База form,
' opens a settings dialog pre-filled with layer entries, and routes redraw requests through one
' guarded method. Load reads DataGridView6 (column 3 as a kind, columns 1 and 9 as text) and
' DataGridView7 (columns 4, 5 and 7). Each step sits in its own Try with an empty Catch, so a
' failure in one block does not stop the later ones. Load ends by setting kof99 to 0, and
' PERERISOVKA repaints only while kof99 is 0, so other code can hold off repaints by making it
' nonzero.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class Редактор_траншеи_и_скважины
    Inherits System.Windows.Forms.Form

    Public Shared Sub SetDoubleBuffered(ByVal control As Control)
        ' DoubleBuffered is a protected property of Control, so it can only be set from outside
        ' through reflection with NonPublic and Instance flags; buffering cuts flicker when the
        ' grid redraws.
        GetType(Control).InvokeMember("DoubleBuffered", Reflection.BindingFlags.SetProperty Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, control, New Object() {True})
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------------
    Private Sub Разрезтраншеи_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetDoubleBuffered(DataGridView1)
        Catch ex As Exception

        End Try
        Try
            ComboBox1T.Items.Clear()
            ComboBox1T.Items.Add("!Все")
            ComboBox1P.Items.Clear()
            ComboBox1L.Items.Clear()
            ComboBox1L.Items.Add("!Все")
            ' Each DataGridView6 row is sorted by column 3. "Труба" rows add their column 9 value
            ' to ComboBox1T once. "Плита" rows add column 1, a space and column 9 to ComboBox1P
            ' with no duplicate check. Any other kind adds column 9 to ComboBox1L and its kind to
            ' ComboBox2L, each value only once.
            For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then
                    If ComboBox1T.Items.Contains(Первоначальная_База.DataGridView6.Item(9, i).Value) = False Then ComboBox1T.Items.Add(Первоначальная_База.DataGridView6.Item(9, i).Value)
                End If
                ' For example, a row with column 1 "П1" and column 9 "300" gives the entry "П1
                ' 300".
                If Первоначальная_База.DataGridView6.Item(3, i).Value = "Плита" Then ComboBox1P.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
                If Первоначальная_База.DataGridView6.Item(3, i).Value <> "Труба" And Первоначальная_База.DataGridView6.Item(3, i).Value <> "Плита" Then
                    If ComboBox1L.Items.Contains(Первоначальная_База.DataGridView6.Item(9, i).Value) = False Then ComboBox1L.Items.Add(Первоначальная_База.DataGridView6.Item(9, i).Value)
                    If ComboBox2L.Items.Contains(Первоначальная_База.DataGridView6.Item(3, i).Value) = False Then ComboBox2L.Items.Add(Первоначальная_База.DataGridView6.Item(3, i).Value)
                End If
            Next
            ' Index 0 is the "!Все" entry added before the loop, so both filters start on "all";
            ' ComboBox1P gets no selection here.
            ComboBox1T.SelectedIndex = 0
            ComboBox1L.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            ComboBox1K.Items.Clear()
            ComboBox1K.Items.Add("!Все")
            ComboBox1K.Items.Add("!Производитель отсутствует")
            ' ComboBox1K keeps its two fixed "!" entries first, then each distinct manufacturer
            ' from column 4 in the order rows first show it.
            For I = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1
                If ComboBox1K.Items.Contains(Первоначальная_База.DataGridView7.Item(4, I).Value) = False Then ComboBox1K.Items.Add(Первоначальная_База.DataGridView7.Item(4, I).Value)
            Next
            ComboBox1K.SelectedIndex = 0
            ' Voltage (column 5) and material (column 7), the columns FILTR compares, with "!Все" first.
            ComboBox2K.Items.Clear() : ComboBox2K.Items.Add("!Все")
            ComboBox3K.Items.Clear() : ComboBox3K.Items.Add("!Все")
            For I = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1
                If ComboBox2K.Items.Contains(Первоначальная_База.DataGridView7.Item(5, I).Value) = False Then ComboBox2K.Items.Add(Первоначальная_База.DataGridView7.Item(5, I).Value)
                If ComboBox3K.Items.Contains(Первоначальная_База.DataGridView7.Item(7, I).Value) = False Then ComboBox3K.Items.Add(Первоначальная_База.DataGridView7.Item(7, I).Value)
            Next
            ComboBox2K.SelectedIndex = 0
            ComboBox3K.SelectedIndex = 0
        Catch ex As Exception

        End Try

        ' Rows grow to fit multi-line cell text instead of clipping it.
        DataGridView1T.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1K.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1P.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1L.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        ' Clearing kof99 here lets PERERISOVKA repaint from now on.
        kof99 = 0
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        ' Rebuilds the settings dialog's lists on every click, so they follow the current contents
        ' of DataGridView6.
        Try
            Редактор_траншеи_настройки.ComboBox1.Items.Clear()
            For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                ' Only "Слой" rows are offered, in the same column 1 plus column 9 format used for
                ' plates.
                If Первоначальная_База.DataGridView6.Item(3, i).Value = "Слой" Then Редактор_траншеи_настройки.ComboBox1.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
            Next
            Редактор_траншеи_настройки.ComboBox2.Items.Clear()
            Редактор_траншеи_настройки.ComboBox2.Items.Add("!По умолчанию")
            Try
                ' After "!По умолчанию" the list holds the 48 strings "0" through "47".
                For I = 0 To 47
                    Редактор_траншеи_настройки.ComboBox2.Items.Add(CType(I, String))
                Next
            Catch ex As Exception

            End Try
            Редактор_траншеи_настройки.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------------
    Public Sub PERERISOVKA()
        Try
            ' Invalidate only queues a Paint of PictureBox1, so several calls before the next
            ' paint give a single redraw.
            If kof99 = 0 Then
                PictureBox1.Invalidate()
            End If
        Catch ex As Exception


        End Try
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Try
            ' The toolbar button forces a redraw through the same kof99 guard, so it has no effect
            ' while kof99 is nonzero.
            PERERISOVKA()
        Catch ex As Exception

        End Try
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------------
End Class

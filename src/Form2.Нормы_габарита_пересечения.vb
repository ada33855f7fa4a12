' Runs the input handling and checks for two groups of numeric fields, where each group compares a
' value derived from combo-box choices with an entered value and shows one of two icons for the
' result. Each numeric box filters keystrokes, and its TextChanged handler turns dots into commas
' and, for the compared boxes, re-runs the comparison. Gabar and GabarK write the derived values
' into TextBox53 and TextBox50 from the ComboBox29 choice crossed with ComboBox28 or ComboBox32.
' Every such write raises that box's TextChanged, so the icons follow without extra calls.
' PictureBox60 and PictureBox61 reset their group to green, read-only zeros, and every handler
' swallows exceptions, so a failed step leaves the earlier display in place.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only digits, comma, dot, minus and Backspace get through; every other character, including
    ''' Ctrl-key characters, is marked handled and never reaches the box. Text set by code or pasted
    ''' from the context menu does not pass through KeyPress, so the CDbl calls below can still meet
    ''' non-numeric text.
    ''' </summary>
    Private Sub TextBox53_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox53.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox53_TextChanged(sender As Object, e As EventArgs) Handles TextBox53.TextChanged
        Try
            ' Assigning Text moves the caret to the start, so the position is saved and restored.
            ' Replace keeps the length unchanged, so the saved index still points to the same
            ' place. The assignment raises this handler again; the nested call finds no dot and
            ' runs the comparison, and the outer call then repeats it on the same text.
            Dim Select53 As Integer = TextBox53.SelectionStart
            ' Dots become commas so each value carries one separator before CDbl reads it using
            ' the current culture.
            If TextBox53.Text.Contains(".") Then
                TextBox53.Text = TextBox53.Text.Replace(".", ",")
                TextBox53.SelectionStart = Select53
            End If
        Catch ex As Exception
        End Try
        ' Picks between PictureBox100 and PictureBox101: both are hidden while TextBox53 or
        ' TextBox54 is empty or exactly "0", and otherwise PictureBox100 shows when TextBox54 is
        ' at least TextBox53. Text such as "0,0" passes the "0" test and is compared as zero.
        Try
            If ComboBox28.SelectedIndex = 0 Then
                If TextBox53.Text = "" Or TextBox53.Text = "0" Then
                    PictureBox100.Visible = False
                    PictureBox101.Visible = False
                Else
                    If TextBox54.Text = "" Or TextBox54.Text = "0" Then
                        PictureBox100.Visible = False
                        PictureBox101.Visible = False
                    Else
                        ' For example, TextBox53 "6" and TextBox54 "6,5" give 6.5 >= 6, which
                        ' shows PictureBox100, while TextBox54 "5" shows PictureBox101. A lone "-"
                        ' or "1,2,3" makes CDbl throw, and the catch leaves both icons as they
                        ' were.
                        If CDbl(TextBox54.Text) >= CDbl(TextBox53.Text) Then
                            PictureBox100.Visible = True
                            PictureBox101.Visible = False
                        Else
                            PictureBox100.Visible = False
                            PictureBox101.Visible = True
                        End If
                    End If
                End If
            Else
                ' Any ComboBox28 state other than the first entry, including no selection at index
                ' -1, also requires TextBox48 to be non-empty and not "0". TextBox48's value is
                ' not part of the comparison itself.
                If TextBox53.Text = "" Or TextBox53.Text = "0" Or TextBox48.Text = "" Or TextBox48.Text = "0" Then
                    PictureBox100.Visible = False
                    PictureBox101.Visible = False
                Else
                    If TextBox54.Text = "" Or TextBox54.Text = "0" Then
                        PictureBox100.Visible = False
                        PictureBox101.Visible = False
                    Else
                        If CDbl(TextBox54.Text) >= CDbl(TextBox53.Text) Then
                            PictureBox100.Visible = True
                            PictureBox101.Visible = False
                        Else
                            PictureBox100.Visible = False
                            PictureBox101.Visible = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox54_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox54.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same logic as TextBox53_TextChanged, so editing either side of the comparison refreshes the
    ''' icons; change both handlers together.
    ''' </summary>
    Private Sub TextBox54_TextChanged(sender As Object, e As EventArgs) Handles TextBox54.TextChanged
        Try
            Dim Select54 As Integer = TextBox54.SelectionStart
            If TextBox54.Text.Contains(".") Then
                TextBox54.Text = TextBox54.Text.Replace(".", ",")
                TextBox54.SelectionStart = Select54
            End If
        Catch ex As Exception
        End Try
        Try
            If ComboBox28.SelectedIndex = 0 Then
                If TextBox53.Text = "" Or TextBox53.Text = "0" Then
                    PictureBox100.Visible = False
                    PictureBox101.Visible = False
                Else
                    If TextBox54.Text = "" Or TextBox54.Text = "0" Then
                        PictureBox100.Visible = False
                        PictureBox101.Visible = False
                    Else
                        If CDbl(TextBox54.Text) >= CDbl(TextBox53.Text) Then
                            PictureBox100.Visible = True
                            PictureBox101.Visible = False
                        Else
                            PictureBox100.Visible = False
                            PictureBox101.Visible = True
                        End If
                    End If
                End If
            Else
                If TextBox53.Text = "" Or TextBox53.Text = "0" Or TextBox48.Text = "" Or TextBox48.Text = "0" Then
                    PictureBox100.Visible = False
                    PictureBox101.Visible = False
                Else
                    If TextBox54.Text = "" Or TextBox54.Text = "0" Then
                        PictureBox100.Visible = False
                        PictureBox101.Visible = False
                    Else
                        If CDbl(TextBox54.Text) >= CDbl(TextBox53.Text) Then
                            PictureBox100.Visible = True
                            PictureBox101.Visible = False
                        Else
                            PictureBox100.Visible = False
                            PictureBox101.Visible = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox44_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox44.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only normalizes the separator; no icon here depends on TextBox44.
    ''' </summary>
    Private Sub TextBox44_TextChanged(sender As Object, e As EventArgs) Handles TextBox44.TextChanged
        Try
            Dim Select44 As Integer = TextBox44.SelectionStart
            If TextBox44.Text.Contains(".") Then
                TextBox44.Text = TextBox44.Text.Replace(".", ",")
                TextBox44.SelectionStart = Select44
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Acts only once ComboBox32 shows a non-empty Text. TextBox51 becomes white and editable when
    ''' RadioButton7 is checked, and green and read-only otherwise.
    ''' </summary>
    Private Sub RadioButton7_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton7.CheckedChanged
        Try
            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                If RadioButton7.Checked = True Then
                    TextBox51.BackColor = Color.White
                    TextBox51.ReadOnly = False
                Else
                    TextBox51.BackColor = Color.Green
                    TextBox51.ReadOnly = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads RadioButton7, not RadioButton6, so this handler and RadioButton7_CheckedChanged reach
    ''' the same result whichever of them fires.
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged
        Try
            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                If RadioButton7.Checked = True Then
                    TextBox51.BackColor = Color.White
                    TextBox51.ReadOnly = False
                Else
                    TextBox51.BackColor = Color.Green
                    TextBox51.ReadOnly = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox32_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox32.SelectedIndexChanged
        Try
            ' A non-empty choice unlocks the second group. An empty one only zeroes TextBox50,
            ' whose TextChanged then hides PictureBox200 and PictureBox201.
            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                If RadioButton7.Checked = True Then
                    TextBox51.BackColor = Color.White
                    TextBox51.ReadOnly = False
                Else
                    TextBox51.BackColor = Color.Green
                    TextBox51.ReadOnly = True
                End If
                ' TextBox55, TextBox56, TextBox50 and TextBox49 become white and editable, and
                ' PictureBox61 appears so the group can be reset.
                TextBox55.BackColor = Color.White
                TextBox56.BackColor = Color.White
                TextBox50.BackColor = Color.White
                TextBox49.BackColor = Color.White
                TextBox55.ReadOnly = False
                TextBox56.ReadOnly = False
                TextBox50.ReadOnly = False
                TextBox49.ReadOnly = False
                PictureBox61.Visible = True
                ' GabarK runs before the test below, so TextBox50 already holds the value for the
                ' new ComboBox32 choice, and its TextChanged has already refreshed the icons
                ' against the current TextBox49.
                GabarK()
                Try
                    ' OPRGabarK runs only when TextBox56 is non-empty, not "0" and below
                    ' TextBox32. Otherwise TextBox49 is set to "0", and TextBox49_TextChanged then
                    ' hides both icons. For example, TextBox56 "4" with TextBox32 "5" calls
                    ' OPRGabarK, while "5" with "5" gives "0". Non-numeric text in either box
                    ' makes CDbl throw, and the inner catch leaves TextBox49 untouched.
                    If TextBox56.Text <> "0" And TextBox56.Text <> "" Then
                        If CDbl(TextBox56.Text) < CDbl(TextBox32.Text) Then
                            OPRGabarK()
                        Else
                            TextBox49.Text = "0"
                        End If
                    Else
                        TextBox49.Text = "0"
                    End If
                Catch ex As Exception
                End Try
            Else
                TextBox50.Text = "0"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox55_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox55.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox55_TextChanged(sender As Object, e As EventArgs) Handles TextBox55.TextChanged
        Try
            Dim Select55 As Integer = TextBox55.SelectionStart
            If TextBox55.Text.Contains(".") Then
                TextBox55.Text = TextBox55.Text.Replace(".", ",")
                TextBox55.SelectionStart = Select55
            End If
        Catch ex As Exception
        End Try
        ' Editing TextBox55 repeats the TextBox56-versus-TextBox32 test from
        ' ComboBox32_SelectedIndexChanged, so OPRGabarK runs again or TextBox49 is zeroed.
        Try
            If TextBox56.Text <> "0" And TextBox56.Text <> "" Then
                If CDbl(TextBox56.Text) < CDbl(TextBox32.Text) Then
                    OPRGabarK()
                Else
                    TextBox49.Text = "0"
                End If
            Else
                TextBox49.Text = "0"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as the other boxes except that the minus sign is refused, so typed input for
    ''' TextBox56 cannot be negative.
    ''' </summary>
    Private Sub TextBox56_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox56.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox56_TextChanged(sender As Object, e As EventArgs) Handles TextBox56.TextChanged
        Try
            Dim Select56 As Integer = TextBox56.SelectionStart
            If TextBox56.Text.Contains(".") Then
                TextBox56.Text = TextBox56.Text.Replace(".", ",")
                TextBox56.SelectionStart = Select56
            End If
        Catch ex As Exception
        End Try
        ' Same test as in TextBox55_TextChanged. A TextBox56 value equal to TextBox32 does not
        ' count as below it, so TextBox49 is zeroed.
        Try
            If TextBox56.Text <> "0" And TextBox56.Text <> "" Then
                If CDbl(TextBox56.Text) < CDbl(TextBox32.Text) Then
                    OPRGabarK()
                Else
                    TextBox49.Text = "0"
                End If
            Else
                TextBox49.Text = "0"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox51_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox51.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only normalizes the separator; none of these handlers compares TextBox51.
    ''' </summary>
    Private Sub TextBox51_TextChanged(sender As Object, e As EventArgs) Handles TextBox51.TextChanged
        Try
            Dim Select51 As Integer = TextBox51.SelectionStart
            If TextBox51.Text.Contains(".") Then
                TextBox51.Text = TextBox51.Text.Replace(".", ",")
                TextBox51.SelectionStart = Select51
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the first group. ComboBox28 is cleared first, so when TextBox53 and TextBox54 are
    ''' then set to "0", their TextChanged handlers take the no-selection branch and hide
    ''' PictureBox100 and PictureBox101. The boxes end green and read-only, and PictureBox60 hides
    ''' itself until it is shown again.
    ''' </summary>
    Private Sub PictureBox60_Click(sender As Object, e As EventArgs) Handles PictureBox60.Click
        Try
            ComboBox28.SelectedItem = Nothing
            TextBox47.BackColor = Color.Green
            TextBox48.BackColor = Color.Green
            TextBox52.BackColor = Color.Green
            TextBox53.BackColor = Color.Green
            TextBox54.BackColor = Color.Green
            TextBox47.Text = "0"
            TextBox48.Text = "0"
            TextBox52.Text = "0"
            TextBox53.Text = "0"
            TextBox54.Text = "0"
            TextBox47.ReadOnly = True
            TextBox48.ReadOnly = True
            TextBox52.ReadOnly = True
            TextBox53.ReadOnly = True
            TextBox54.ReadOnly = True
            PictureBox60.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the second group. Clearing ComboBox32 raises its SelectedIndexChanged, which zeroes
    ''' TextBox50 when the Text ends up empty. The boxes are locked before their text is zeroed,
    ''' which still works because ReadOnly only blocks typing. Zeroing TextBox56 makes its handler
    ''' set TextBox49 to "0", and the zeros in TextBox50 and TextBox49 hide PictureBox200 and
    ''' PictureBox201.
    ''' </summary>
    Private Sub PictureBox61_Click(sender As Object, e As EventArgs) Handles PictureBox61.Click
        Try
            ComboBox32.SelectedItem = Nothing
            TextBox51.BackColor = Color.Green
            TextBox55.BackColor = Color.Green
            TextBox56.BackColor = Color.Green
            TextBox50.BackColor = Color.Green
            TextBox49.BackColor = Color.Green
            TextBox51.ReadOnly = True
            TextBox55.ReadOnly = True
            TextBox56.ReadOnly = True
            TextBox50.ReadOnly = True
            TextBox49.ReadOnly = True
            TextBox51.Text = "0"
            TextBox55.Text = "0"
            TextBox56.Text = "0"
            TextBox50.Text = "0"
            TextBox49.Text = "0"
            PictureBox61.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox29_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox29.SelectedIndexChanged
        Try
            ' Recomputes both derived values for the new ComboBox29 choice. Each write to
            ' TextBox53 or TextBox50 raises that box's TextChanged, which refreshes its pair of
            ' icons.
            Gabar()
            GabarK()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Minus is refused here as in TextBox56, so typed input for TextBox50 cannot be negative.
    ''' </summary>
    Private Sub TextBox50_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox50.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox50_TextChanged(sender As Object, e As EventArgs) Handles TextBox50.TextChanged
        Try
            Dim Select50 As Integer = TextBox50.SelectionStart
            If TextBox50.Text.Contains(".") Then
                TextBox50.Text = TextBox50.Text.Replace(".", ",")
                TextBox50.SelectionStart = Select50
            End If
        Catch ex As Exception
        End Try
        Try
            ' An empty or "0" TextBox56 hides both icons before any conversion. If TextBox56 or
            ' TextBox32 is otherwise not a number, CDbl throws, the catch skips the rest, and both
            ' icons keep their previous state. With TextBox56 at or above TextBox32, no check
            ' applies and both icons are hidden.
            If TextBox50.Text = "" OrElse TextBox50.Text = "0" OrElse TextBox56.Text = "" OrElse TextBox56.Text = "0" OrElse CDbl(TextBox56.Text) >= CDbl(TextBox32.Text) Then
                PictureBox200.Visible = False
                PictureBox201.Visible = False
            Else
                ' Reached only when TextBox50 holds a value and TextBox56 is below TextBox32; an
                ' empty or "0" TextBox49 still hides both icons.
                If TextBox49.Text = "" Or TextBox49.Text = "0" Then
                    PictureBox200.Visible = False
                    PictureBox201.Visible = False
                Else
                    ' PictureBox200 shows when TextBox49 is at least TextBox50. With TextBox50 at
                    ' "2" from GabarK, TextBox49 "2,5" gives 2.5 >= 2 and PictureBox200, while
                    ' "1,5" gives PictureBox201.
                    If CDbl(TextBox49.Text) >= CDbl(TextBox50.Text) Then
                        PictureBox200.Visible = True
                        PictureBox201.Visible = False
                    Else
                        PictureBox200.Visible = False
                        PictureBox201.Visible = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox49_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox49.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox49_TextChanged(sender As Object, e As EventArgs) Handles TextBox49.TextChanged
        Try
            Dim Select49 As Integer = TextBox49.SelectionStart
            If TextBox49.Text.Contains(".") Then
                TextBox49.Text = TextBox49.Text.Replace(".", ",")
                TextBox49.SelectionStart = Select49
            End If
        Catch ex As Exception
        End Try
        Try
            ' Same tests as in TextBox50_TextChanged, but an empty or "0" TextBox56 is caught
            ' before any conversion; keep the two in step so that editing either field gives the
            ' same icon.
            If TextBox50.Text = "" OrElse TextBox50.Text = "0" OrElse TextBox56.Text = "" OrElse TextBox56.Text = "0" OrElse CDbl(TextBox56.Text) >= CDbl(TextBox32.Text) Then
                PictureBox200.Visible = False
                PictureBox201.Visible = False
            Else
                If TextBox49.Text = "" Or TextBox49.Text = "0" Then
                    PictureBox200.Visible = False
                    PictureBox201.Visible = False
                Else
                    If CDbl(TextBox49.Text) >= CDbl(TextBox50.Text) Then
                        PictureBox200.Visible = True
                        PictureBox201.Visible = False
                    Else
                        PictureBox200.Visible = False
                        PictureBox201.Visible = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes a looked-up value into TextBox53, with ComboBox29's index as the row and ComboBox28's
    ''' index as the column. Row 0 gives 5, 6, 6; row 1 gives 6, 7, 6; row 2 gives 5, 6, 6. For
    ''' example, ComboBox29 at 1 and ComboBox28 at 1 give "7". An index outside 0 to 2 in either
    ''' combo matches no test and leaves TextBox53 as it was.
    ''' </summary>
    Private Sub Gabar()
        Try
            If ComboBox28.Text <> "" And ComboBox28.Text <> Nothing Then
                If ComboBox29.SelectedIndex = 0 Then
                    If ComboBox28.SelectedIndex = 0 Then
                        TextBox53.Text = "5"
                    End If
                    If ComboBox28.SelectedIndex = 1 Then
                        TextBox53.Text = "6"
                    End If
                    If ComboBox28.SelectedIndex = 2 Then
                        TextBox53.Text = "6"
                    End If
                End If
                If ComboBox29.SelectedIndex = 1 Then
                    If ComboBox28.SelectedIndex = 0 Then
                        TextBox53.Text = "6"
                    End If
                    If ComboBox28.SelectedIndex = 1 Then
                        TextBox53.Text = "7"
                    End If
                    If ComboBox28.SelectedIndex = 2 Then
                        TextBox53.Text = "6"
                    End If
                End If
                If ComboBox29.SelectedIndex = 2 Then
                    If ComboBox28.SelectedIndex = 0 Then
                        TextBox53.Text = "5"
                    End If
                    If ComboBox28.SelectedIndex = 1 Then
                        TextBox53.Text = "6"
                    End If
                    If ComboBox28.SelectedIndex = 2 Then
                        TextBox53.Text = "6"
                    End If
                End If
            Else
                ' An empty ComboBox28 zeroes TextBox53, whose TextChanged then hides PictureBox100
                ' and PictureBox101 in either branch.
                TextBox53.Text = "0"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets TextBox50 from ComboBox32's index: 0 and 1 give "2", and 2 gives "3". The three
    ''' ComboBox29 blocks hold the same values, so ComboBox29 changes the result only when its index
    ''' lies outside 0 to 2. In that case every block is skipped and TextBox50 keeps its old text,
    ''' as it also does for a ComboBox32 index outside 0 to 2.
    ''' </summary>
    Private Sub GabarK()
        Try
            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                If ComboBox29.SelectedIndex = 0 Then
                    If ComboBox32.SelectedIndex = 0 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 1 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 2 Then
                        TextBox50.Text = "3"
                    End If
                End If
                If ComboBox29.SelectedIndex = 1 Then
                    If ComboBox32.SelectedIndex = 0 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 1 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 2 Then
                        TextBox50.Text = "3"
                    End If
                End If
                If ComboBox29.SelectedIndex = 2 Then
                    If ComboBox32.SelectedIndex = 0 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 1 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 2 Then
                        TextBox50.Text = "3"
                    End If
                End If
            Else
                ' With nothing chosen in ComboBox32 the value is "0", which hides PictureBox200
                ' and PictureBox201 through TextBox50_TextChanged.
                TextBox50.Text = "0"
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class

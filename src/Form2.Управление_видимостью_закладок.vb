' Switches which pages of TabControl4 are on screen. Each button handler first puts back
' TabPage10, 11, 15 and 16 to 21 in a fixed order through TabShow. It then removes five of
' TabPage16 to TabPage21, so TabPage10, TabPage11 and TabPage15 stay along with one chosen page.
' TabShow changes the collection only when the page is not already in the wanted state. Several
' buttons give the same layout; for example, Button8 and Button11 both keep TabPage17. A
' form-level KeyDown handler turns F5 into a click on ToolStripButton28 while the third page of
' TabControl2 is selected.
Imports System.Data.SqlServerCe
Imports System.Management
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml.Drawing.Diagrams
Imports DocumentFormat.OpenXml.Office.CustomUI
Imports DocumentFormat.OpenXml.Office2010.Excel
Imports System.Drawing.Printing

'Form2
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only its SelectedIndex is read in this file, by the KeyDown handler, to decide whether F5
    ''' applies.
    ''' </summary>
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl


    Private Sub Form1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' And evaluates both sides; index 2 is the third tab. Any exception raised by the
            ' click, or by either test, ends in the empty Catch and is discarded.
            If e.KeyCode = Keys.F5 And TabControl2.SelectedIndex = 2 Then
                ToolStripButton28.PerformClick()
            End If
        Catch ex As Exception

        End Try

    End Sub
#Region "Управление видимостью закладок"

    ''' <summary>
    ''' Adds or removes one page and does nothing when the page is already in the requested state,
    ''' so callers can repeat it freely. Index is read only when showing. It must lie between 0 and
    ''' the current page count or Insert throws. Callers keep this by showing pages in ascending
    ''' index order, so every lower position is filled before the next insert.
    ''' </summary>
    Public Sub TabShow(TabControlName As TabControl, TabPageName As System.Windows.Forms.Control, ShowHide_True_False As Boolean, Optional Index As Integer = 0)
        If ShowHide_True_False = True Then

            ' Contains reports whether the page is a child control of the tab control, which is
            ' where TabPages keeps its pages, so it doubles as a membership test.
            If TabControlName.Contains(TabPageName) = False Then

                TabControlName.TabPages.Insert(Index, TabPageName)
            Else
            End If

        ElseIf ShowHide_True_False = False Then

            If TabControlName.Contains(TabPageName) = True Then

                ' Removal shifts every later page down by one; the Index argument plays no part on
                ' this path.
                TabControlName.TabPages.Remove(TabPageName)
            Else
            End If

        End If


    End Sub

    ''' <summary>
    ''' Keeps TabPage17. Example: if the tabs were 10, 11, 15, 16, then the restore steps skip the
    ''' four present pages. They insert 17 at 4 and then 18 to 21 at 5 to 8, giving all nine pages.
    ''' The removals then leave 10, 11, 15, 17.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Try
            ' Hidden during the rebuild so the up to fourteen inserts and removals are not drawn
            ' one by one.
            TabControl4.Visible = False


            ' Restoring every page first makes the result independent of which layout was shown
            ' before, and puts the kept page right after TabPage15.
            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)

            TabShow(TabControl4, TabPage16, True, 3)

            TabShow(TabControl4, TabPage17, True, 4)

            TabShow(TabControl4, TabPage18, True, 5)

            TabShow(TabControl4, TabPage19, True, 6)

            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            ' Removing these five leaves exactly one of TabPage16 to TabPage21 behind.
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
            ' With TabPage10, 11 and 15 at positions 0 to 2, position 3 is the one kept page,
            ' provided TabControl4 holds no other pages.
            TabControl4.SelectedIndex = 3

            ' An exception anywhere above jumps to the Catch and skips this line, so TabControl4
            ' would stay hidden.
            TabControl4.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rebuild, but TabPage16 is the page left at position 3.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Try
            TabControl4.Visible = False


            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)

            TabShow(TabControl4, TabPage16, True, 3)

            TabShow(TabControl4, TabPage17, True, 4)

            TabShow(TabControl4, TabPage18, True, 5)

            TabShow(TabControl4, TabPage19, True, 6)

            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            ' TabPage16 is absent from this list, so it is the survivor.
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps TabPage18; Button13 produces the same layout.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Try
            TabControl4.Visible = False


            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)

            TabShow(TabControl4, TabPage16, True, 3)

            TabShow(TabControl4, TabPage17, True, 4)

            TabShow(TabControl4, TabPage18, True, 5)

            TabShow(TabControl4, TabPage19, True, 6)

            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Identical in effect to Button8: TabPage17 is the page kept and selected.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Try
            TabControl4.Visible = False


            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)

            TabShow(TabControl4, TabPage16, True, 3)

            TabShow(TabControl4, TabPage17, True, 4)

            TabShow(TabControl4, TabPage18, True, 5)

            TabShow(TabControl4, TabPage19, True, 6)

            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps TabPage19; Button16 produces the same layout.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Try
            TabControl4.Visible = False


            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)

            TabShow(TabControl4, TabPage16, True, 3)

            TabShow(TabControl4, TabPage17, True, 4)

            TabShow(TabControl4, TabPage18, True, 5)

            TabShow(TabControl4, TabPage19, True, 6)

            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Identical in effect to Button10: TabPage18 is kept.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Try
            TabControl4.Visible = False


            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)

            TabShow(TabControl4, TabPage16, True, 3)

            TabShow(TabControl4, TabPage17, True, 4)

            TabShow(TabControl4, TabPage18, True, 5)

            TabShow(TabControl4, TabPage19, True, 6)

            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps TabPage20; Button18 produces the same layout.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Try
            TabControl4.Visible = False


            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)

            TabShow(TabControl4, TabPage16, True, 3)

            TabShow(TabControl4, TabPage17, True, 4)

            TabShow(TabControl4, TabPage18, True, 5)

            TabShow(TabControl4, TabPage19, True, 6)

            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Identical in effect to Button14: TabPage19 is kept.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Try
            TabControl4.Visible = False


            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)

            TabShow(TabControl4, TabPage16, True, 3)

            TabShow(TabControl4, TabPage17, True, 4)

            TabShow(TabControl4, TabPage18, True, 5)

            TabShow(TabControl4, TabPage19, True, 6)

            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps TabPage21. After the removals the order is 10, 11, 15, 21, so index 3 selects
    ''' TabPage21 even though it was inserted last at position 8.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Try
            TabControl4.Visible = False


            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)

            TabShow(TabControl4, TabPage16, True, 3)

            TabShow(TabControl4, TabPage17, True, 4)

            TabShow(TabControl4, TabPage18, True, 5)

            TabShow(TabControl4, TabPage19, True, 6)

            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Identical in effect to Button12: TabPage20 is kept and selected.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Try
            TabControl4.Visible = False


            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)

            TabShow(TabControl4, TabPage16, True, 3)

            TabShow(TabControl4, TabPage17, True, 4)

            TabShow(TabControl4, TabPage18, True, 5)

            TabShow(TabControl4, TabPage19, True, 6)

            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
'Form2

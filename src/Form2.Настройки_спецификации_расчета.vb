' Fills the settings dialog Form2_Настройки from shared state and from the rows of
' DataGridView100, then opens it modally. The fields KATEGORIA and SORT1 to SORT3 are only read.
' RAZDEL and RAZDELgot act as a cache. When RAZDEL is empty, the section list is built from the
' checked rows of the main grid and written back into both strings. Otherwise the list is rebuilt
' from those strings alone. Every grid and combo box is filled before ShowDialog, so the dialog
' opens with the prepared values.
Imports System.Math
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Management
Imports System.Data.SQLite

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears both grids so that repeated clicks do not stack rows on top of a previous fill. Any
    ''' exception anywhere in the handler is swallowed by the outer Try, and the dialog is then not
    ''' shown at all.
    ''' </summary>
    Private Sub ToolStripButton46_Click(sender As Object, e As EventArgs)

        Try

            Form2_Настройки.DataGridView1.RowCount = 0
            Form2_Настройки.DataGridView2.RowCount = 0

            ' Each "^"-separated part of KATEGORIA becomes one row, numbered from 1. For example,
            ' "A^B" gives rows 1/A and 2/B.
            Dim Array1() As String
            Array1 = KATEGORIA.Split("^")
            For i = 0 To Array1.Length - 1
                Form2_Настройки.DataGridView2.Rows.Add()
                Form2_Настройки.DataGridView2.Item(0, i).Value = CStr(i + 1)
                Form2_Настройки.DataGridView2.Item(1, i).Value = Array1(i)
            Next

            ' Each sort flag maps to the combo index directly. "1" selects index 1, and any other
            ' value, including empty, selects index 0.
            If SORT1 = "1" Then
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 0
            End If

            If SORT2 = "1" Then
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 0
            End If

            If SORT3 = "1" Then
                Form2_Настройки.ToolStripComboBox2.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox2.SelectedIndex = 0
            End If

            ' An empty RAZDEL means no section list is cached yet, so one is built from the grid.
            ' Both strings are seeded so that they stay aligned: RAZDEL starts with the
            ' placeholder name and RAZDELgot with an empty string.
            If RAZDEL = "" Then
                RAZDEL = "!Раздел отсутствует"
                RAZDELgot = ""


                ' The placeholder row always comes first and has an empty third column, matching
                ' the empty first part of RAZDELgot.
                Form2_Настройки.DataGridView1.Rows.Add()
                Form2_Настройки.DataGridView1.Item(0, 0).Value = "1"
                Form2_Настройки.DataGridView1.Item(1, 0).Value = "!Раздел отсутствует"
                Form2_Настройки.DataGridView1.Item(2, 0).Value = ""



                For i = 0 To DataGridView100.Rows.Count - 1

                    ' Only rows that are checked in column 0 and whose column 1 is not painted
                    ' yellow contribute sections.
                    If DataGridView100.Item(1, i).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, i).Value = True Then
                        ' Column 12 holds "*"-separated section names; "" and "0" mean none. Empty
                        ' parts, such as those from a trailing "*", are ignored.
                        If DataGridView100.Item(12, i).Value <> "" And DataGridView100.Item(12, i).Value <> "0" Then

                            Dim Array() As String
                            Array = DataGridView100.Item(12, i).Value.ToString.Split("*")
                            For y = 0 To Array.Length - 1
                                If Array(y) <> "" Then
                                    Dim zz = 0
                                    ' Duplicates are detected by a linear scan of column 1. A name
                                    ' already listed, from this row or an earlier one, is not
                                    ' added again.
                                    For r = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                        If Form2_Настройки.DataGridView1.Item(1, r).Value = Array(y) Then
                                            zz = 1
                                            Exit For
                                        End If
                                    Next
                                    If zz = 0 Then
                                        Form2_Настройки.DataGridView1.Rows.Add()
                                        ' After Rows.Add, RowCount equals the new row's 1-based
                                        ' position, so it serves as the displayed number.
                                        Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                        Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = Array(y)
                                        Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = Array(y)
                                        ' Each new name is appended to both strings together,
                                        ' which keeps their "^" parts in step. After adding "A",
                                        ' RAZDEL is "!Раздел отсутствует^A" and RAZDELgot is "^A",
                                        ' and both split into two parts.
                                        RAZDEL = RAZDEL + "^" + Array(y)
                                        RAZDELgot = RAZDELgot + "^" + Array(y)
                                    End If
                                End If
                            Next

                        End If


                        ' Column 5 holds a code and line data separated by "*". The first part
                        ' selects the branch name.
                        If DataGridView100.Item(5, i).Value <> "" And DataGridView100.Item(5, i).Value <> "0" Then
                            Dim imyaRazdela As String = ""
                            Dim kk As String() = DataGridView100.Item(5, i).Value.ToString.Split("*")

                            ' An unknown code leaves imyaRazdela empty, with only the line suffix added
                            ' below.
                            If kk(0) = "1ф" Then imyaRazdela = "Абонентское ответвление (1-фазное)"
                            If kk(0) = "3ф" Then imyaRazdela = "Абонентское ответвление (3-фазное)"

                            If kk(0) = "3м" Then imyaRazdela = "Магистральное ответвление"

                            Try
                                ' The line number is the second ";" part of the text after "*".
                                ' With "3ф*x;7" the name becomes "Абонентское ответвление
                                ' (3-фазное) - линия №7". If either part is missing, the exception
                                ' is swallowed and the name keeps no suffix.
                                Dim Array2() As String = kk(1).Split(";")
                                imyaRazdela = imyaRazdela + " - линия №" + Array2(1)
                            Catch ex As Exception

                            End Try

                            ' Uses the same duplicate check and dual append as the column 12 names
                            ' above.
                            Dim z = 0

                            For r = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                If Form2_Настройки.DataGridView1.Item(1, r).Value = imyaRazdela Then
                                    z = 1
                                    Exit For
                                End If
                            Next

                            If z = 0 Then
                                Form2_Настройки.DataGridView1.Rows.Add()
                                Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = imyaRazdela
                                Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = imyaRazdela
                                RAZDEL = RAZDEL + "^" + imyaRazdela
                                RAZDELgot = RAZDELgot + "^" + imyaRazdela
                            End If

                        End If


                        ' Column 7's value holds "^"-separated entries. In each entry, the text
                        ' before "*" is "name;line".
                        If DataGridView100.Item(7, i).Value <> "" And DataGridView100.Item(7, i).Value <> "0" Then
                            Dim razdelLinii As String = ""
                            Dim Array1s() As String = DataGridView100.Item(7, i).Value.ToString.Split("^")

                            For s = 0 To Array1s.Length - 1

                                Dim Array2() As String = Array1s(s).Split("*")
                                ' An entry that fails to parse is skipped.
                                Try

                                    Dim Array3() As String = Array2(0).Split(";")

                                    ' Drops everything up to and including the first "]" in the
                                    ' name part. For example, "[2]Name;5" yields "Name - линия
                                    ' №5".
                                    If Array3(0).Contains("]") Then
                                        Array3(0) = Array3(0).Remove(0, Array3(0).IndexOf("]") + 1)
                                    End If
                                    razdelLinii = Array3(0) + " - линия №" + Array3(1)

                                Catch ex As Exception
                                    Continue For

                                End Try


                                Dim z = 0
                                For r = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                    If Form2_Настройки.DataGridView1.Item(1, r).Value = razdelLinii Then
                                        z = 1
                                        Exit For
                                    End If
                                Next

                                If z = 0 Then
                                    Form2_Настройки.DataGridView1.Rows.Add()
                                    Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                    Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = razdelLinii
                                    Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = razdelLinii
                                    RAZDEL = RAZDEL + "^" + razdelLinii
                                    RAZDELgot = RAZDELgot + "^" + razdelLinii
                                End If
                            Next

                        End If


                        ' The Tag of column 7 holds a second "^"-separated list, kept separately
                        ' from the cell value.
                        If DataGridView100.Item(7, i).Tag <> "" And DataGridView100.Item(7, i).Tag <> "0" Then
                            Dim razdelLinii As String = ""
                            Dim Array1s() As String = DataGridView100.Item(7, i).Tag.ToString.Split("^")

                            For s = 0 To Array1s.Length - 1

                                Dim Array2() As String = Array1s(s).Split("*")
                                Try

                                    ' Only the text before the first "*" is used. For example,
                                    ' "X*..." yields "Дополнительная линия - X".
                                    razdelLinii = "Дополнительная линия - " + Array2(0)


                                Catch ex As Exception

                                End Try

                                Dim z = 0
                                For r = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                    If Form2_Настройки.DataGridView1.Item(1, r).Value = razdelLinii Then
                                        z = 1
                                        Exit For
                                    End If
                                Next

                                If z = 0 Then
                                    Form2_Настройки.DataGridView1.Rows.Add()
                                    Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                    Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = razdelLinii
                                    Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = razdelLinii
                                    RAZDEL = RAZDEL + "^" + razdelLinii
                                    RAZDELgot = RAZDELgot + "^" + razdelLinii
                                End If
                            Next

                        End If
                    End If
                Next
            Else
                ' Rebuilds the grid from the cached strings. This relies on RAZDEL and RAZDELgot
                ' splitting into the same number of parts, which the build branch guarantees by
                ' always appending to both together.
                Dim razdely() As String
                Dim razdelyGot() As String
                razdely = RAZDEL.Split("^")
                razdelyGot = RAZDELgot.Split("^")
                For i = 0 To razdely.Length - 1
                    Form2_Настройки.DataGridView1.Rows.Add()
                    Form2_Настройки.DataGridView1.Item(0, i).Value = CStr(i + 1)
                    Form2_Настройки.DataGridView1.Item(1, i).Value = razdely(i)
                    Form2_Настройки.DataGridView1.Item(2, i).Value = razdelyGot(i)
                Next
            End If


            ' VID is set to 1 before the modal call, so the dialog can read it while it is open.
            ' Passing Me makes this form the dialog's owner.
            Form2_Настройки.VID = 1
            Form2_Настройки.ShowDialog(Me)
        Catch ex As Exception

        End Try


    End Sub


End Class

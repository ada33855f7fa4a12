Imports System.IO
Imports System.Data.SQLite

Public Class StartTests

    ' The start copies the shipped databases to the user's folder and binds their tables to the
    ' hidden catalogue grids. The licence part of Load is skipped here through MOZHNO10.
    <Fact>
    Public Sub CatalogueTablesReachTheGrids()
        Dim f = ZENTATIX.My.MyProject.Forms.Первоначальная
        f.MOZHNO10 = 1
        f.Show()
        Dim b = ZENTATIX.My.MyProject.Forms.Первоначальная_База
        Dim tables = {"Проект", "Каталог", "Опора", "Стойка", "Провод", "Каталог", "Кабель", "Траншея"}
        Dim grids = {b.DataGridView1, b.DataGridView2, b.DataGridView3, b.DataGridView4, b.DataGridView5, b.DataGridView6, b.DataGridView7, b.DataGridView8}
        For i = 0 To 7
            Dim db = If(i < 5, f.SQLite_DB, f.SQLite_DBKL)
            Using cn As New SQLiteConnection(db)
                cn.Open()
                Dim t As New DataTable()
                Using da As New SQLiteDataAdapter("SELECT * FROM " & tables(i), cn)
                    da.Fill(t)
                End Using
                Dim v = CType(grids(i).DataSource, DataView)
                Assert.Equal(t.Columns.Count, v.Table.Columns.Count)
                Assert.Equal(t.Rows.Count, v.Count)
            End Using
        Next
        Assert.Contains("ZENTATIX проект", f.PUTBAZASQLite)
        f.Hide()
    End Sub

    ' A start with no key file shows the licence window, never the main window, and ends when
    ' the licence window is closed.
    <Fact>
    Public Sub StartWithoutKeyStopsAtTheLicenceWindow()
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        Assert.False(File.Exists(Path.Combine(dir, "Ключ ZENTATIX проект.bin")))
        Dim psi As New ProcessStartInfo("mono", "ZENTATIX.exe") With {.WorkingDirectory = dir, .UseShellExecute = False}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            Dim seen = False
            For k = 1 To 120
                Dim w = Windows()
                Assert.DoesNotContain(w, Function(n) n.StartsWith("ZENTATIX проект ("))
                If w.Contains("Активация ZENTATIX проект") Then seen = True : Exit For
                Threading.Thread.Sleep(500)
            Next
            Assert.True(seen)
            Run("xdotool", "search --onlyvisible --name ^OK$ mousemove --window %1 5 5 click 1")
            Assert.True(p.WaitForExit(20000))
            Assert.DoesNotContain(Windows(), Function(n) n.StartsWith("ZENTATIX проект ("))
        End Using
    End Sub

    ' Names of the windows on screen (mapped), as xdotool sees them.
    Private Shared Function Windows() As List(Of String)
        Dim r As New List(Of String)
        For Each id In Run("xdotool", "search --onlyvisible --name .").Split(ChrW(10))
            If id.Trim() <> "" Then r.Add(Run("xdotool", "getwindowname " & id.Trim()).Trim())
        Next
        Return r
    End Function

    Private Shared Function Run(exe As String, args As String) As String
        Dim psi As New ProcessStartInfo(exe, args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            Dim s = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return s
        End Using
    End Function
End Class

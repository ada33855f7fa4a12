Imports System.IO
Imports System.Data.SQLite

Public Class БазаДанныхTests
    Implements IDisposable

    ' Finalizers of closed forms run while the display is still there, not at domain unload where Mono's fail.
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ' A copy of the shipped Database1.sdf with the given SQL run on it.
    Private Shared Function База(ParamArray sql As String()) As String
        Dim p = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName, "Database1.sdf")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database1.sdf"), p)
        Выполнить(p, sql)
        Return p
    End Function

    ' Runs the SQL on base p, then writes "" into its empty text fields.
    Private Shared Sub Выполнить(p As String, ParamArray sql As String())
        Using cn As New SQLiteConnection("Data Source=" & p)
            cn.Open()
            Dim t As New DataTable(), u As New List(Of String)
            Call New SQLiteDataAdapter("SELECT name FROM sqlite_master WHERE type = 'table'", cn).Fill(t)
            For Each r As DataRow In t.Rows
                Dim p2 As New DataTable()
                Call New SQLiteDataAdapter("PRAGMA table_info([" & r(0) & "])", cn).Fill(p2)
                ' The program writes "" where a text field is empty, never NULL.
                For Each c As DataRow In p2.Rows
                    If CStr(c("type")) = "TEXT" Then u.Add("UPDATE [" & r(0) & "] SET [" & c("name") & "] = '' WHERE [" & c("name") & "] IS NULL")
                Next
            Next
            For Each s In sql.Concat(u)
                Using c As New SQLiteCommand(s, cn)
                    c.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Private Shared Function Значение(p As String, sql As String) As Object
        Using cn As New SQLiteConnection("Data Source=" & p)
            cn.Open()
            Using c As New SQLiteCommand(sql, cn)
                Return c.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared answered As New List(Of String)

    ' Answers Yes to each message box, and OK with the given file to a file dialog (the timer ticks inside their modal loops).
    Private Shared Function Отвечать(Optional d As FileDialog = Nothing, Optional file As String = Nothing) As Timer
        Dim t As New Timer() With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m As Form In Application.OpenForms
                                   If m.GetType().Name.Contains("MessageBox") Then
                                       answered.Add(m.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(m))
                                       m.DialogResult = DialogResult.Yes : Exit For
                                   ElseIf d IsNot Nothing AndAlso m.GetType().Namespace = "System.Windows.Forms" Then
                                       Dim bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                                       Dim fd = GetType(FileDialog)
                                       CType(fd.GetField("fileNameComboBox", bf).GetValue(d), Control).Text = file
                                       CType(fd.GetField("openSaveButton", bf).GetValue(d), Button).PerformClick()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' Редактор_БАЗЫ loads a second base: the changed catalogue row is marked ≠ (tag 0), the new one + (tag 2); adding it writes it to the own base.
    <Fact>
    Public Sub РедакторСравниваетИДобавляетНовуюПозицию()
        Const R = "INSERT INTO Каталог (Номер, Позиция, Имя, Масса, Производитель) VALUES "
        Dim own = База(R & "(1, 'A', 'Зажим', '1', 'M')")
        Dim other = База(R & "(1, 'A', 'Зажим', '2', 'M')", R & "(2, 'B', 'Скоба', '3', 'M')")
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.GetDirectoryName(own))
        Try
            Dim f = ZENTATIX.My.MyProject.Forms.Редактор_БАЗЫ
            f.Show()
            Assert.Equal(1, f.DataGridView5.RowCount)
            answered.Clear()
            Dim t = Отвечать(f.OpenFileDialog1, other)
            f.ToolStripButton14.PerformClick()
            t.Stop()
            Dim g = f.DataGridView50
            Assert.Equal(2, g.RowCount)
            Assert.Equal({"0", "2"}, {g(24, 0).Tag, g(24, 1).Tag})
            f.ComboBox24.SelectedIndex = 2
            Assert.False(g.Rows(0).Visible)
            Assert.True(g.Rows(1).Visible)
            f.ComboBox24.SelectedIndex = 3
            Assert.True(g.Rows(0).Visible)
            Assert.False(g.Rows(1).Visible)
            f.ComboBox24.SelectedIndex = 0
            f.DataGridView50_CellClick(g, New DataGridViewCellEventArgs(25, 0))
            Dim i = ZENTATIX.My.MyProject.Forms.Редактор_БАЗЫ_Info
            Assert.True(i.Visible)
            Assert.Equal({"1", "2"}, {i.DataGridView1(1, 3).Value, i.DataGridView2(0, 3).Value})
            Assert.Equal(Drawing.Color.Red, i.DataGridView1(1, 3).Style.ForeColor)
            Assert.NotEqual(Drawing.Color.Red, i.DataGridView1(1, 0).Style.ForeColor)
            i.Close()
            t = Отвечать()
            f.DataGridView50_CellClick(g, New DataGridViewCellEventArgs(26, 1))
            t.Stop()
            Assert.Equal("1", g(24, 1).Tag)
            Assert.Equal("Скоба", Значение(own, "SELECT Имя FROM Каталог WHERE Позиция = 'B'"))
            Assert.Equal("1", Значение(own, "SELECT Масса FROM Каталог WHERE Позиция = 'A'"))
            ' Closing shows the start window again (here behind the licence check).
            ZENTATIX.My.MyProject.Forms.Первоначальная.MOZHNO10 = 1
            f.Close()
            Assert.True(ZENTATIX.My.MyProject.Forms.Первоначальная.Visible)
            ZENTATIX.My.MyProject.Forms.Первоначальная.Hide()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' Form1's tables, which База_данных reads and writes, refilled from the base in DataDirectory.
    Private Shared Function Form1Из(p As String) As ZENTATIX.Form1
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.GetDirectoryName(p))
        Dim f = ZENTATIX.My.MyProject.Forms.Form1
        f.Show()
        f.Hide()
        With f.Database1DataSet1
            f.ПроектTableAdapter1.Fill(.Проект)
            f.ОпораTableAdapter1.Fill(.Опора)
            f.Провода_УнкомтехTableAdapter.Fill(.Провода_Ункомтех)
        End With
        Return f
    End Function

    Private Const П1 = "INSERT INTO Проект (Номер, Шифр, Тип, Напряжение, Тяжение) VALUES (1, 'П1', 'Описание', 'ВЛ 0,4кВ', '1*5')"
    Private Const О1 = "INSERT INTO Опора (Номер, Имя, Тип, Цепь, Стойка, Nст, Hст, gст, Sст, Угол, Проект, Выбор) VALUES (1, 'О1', 'Промежуточная', '1', 'СВ105*1', '1', '0', '0', '0', '0', 'П1', 'ОП')"

    ' A pole opened from its project, edited and saved is in Database1.sdf after a new Fill.
    <Fact>
    Public Sub ОпораПравитсяИСохраняется()
        Dim own = База(П1, О1)
        Try
            Form1Из(own)
            Dim f = ZENTATIX.My.MyProject.Forms.База_данных
            f.Show()
            Assert.Equal({"П1!"}, f.ListBox1.Items.Cast(Of String).ToArray())
            f.ListBox1.SelectedIndex = 0
            Assert.Equal("О1", f.DataGridView10(1, 0).Value)
            f.ListBox3.SelectedItem = "О1"
            f.ToolStripButton13.PerformClick()
            Assert.Equal(1, f.TabControl1.TabPages.Count)
            f.DataGridView2(1, 2).Value = "Промежуточная новая"
            answered.Clear()
            Dim t = Отвечать()
            f.ToolStripButton14.PerformClick()
            t.Stop()
            Assert.Equal("Промежуточная новая", Значение(own, "SELECT Тип FROM Опора WHERE Номер = 1"))
            Assert.Equal(3, f.TabControl1.TabPages.Count)
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' A pole opened from the list's column 7 has each stored wire name, none in the catalogue, in its own row's list.
    <Fact>
    Public Sub ОпораИзСпискаДержитСвоиПровода()
        Dim own = База(П1, О1.Replace("'П1', 'ОП')", "'', 'ОП')"), "UPDATE Опора SET Провод = 'A*1*2*B*3*4^C*5*6*D*7*8'", "INSERT INTO [Провода Ункомтех] (Номер, СИП) VALUES (1, 'СИП-2')")
        Try
            Form1Из(own)
            Dim f = ZENTATIX.My.MyProject.Forms.База_данных
            f.Show()
            f.CheckBox1.Checked = True
            GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView10, {New DataGridViewCellEventArgs(7, 0)})
            СвоиПровода(f)
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' The same for a pole chosen from its project's list.
    <Fact>
    Public Sub ОпораПроектаДержитСвоиПровода()
        Dim f = Опора(База(П1, О1, "UPDATE Опора SET Провод = 'A*1*2*B*3*4^C*5*6*D*7*8'", "INSERT INTO [Провода Ункомтех] (Номер, СИП) VALUES (1, 'СИП-2')"))
        Try
            СвоиПровода(f)
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' Both wire grids hold the pole's two stored wires, row 1's name in row 1's own list.
    Private Shared Sub СвоиПровода(f As ZENTATIX.База_данных)
        For Each g In {f.DataGridView100, f.DataGridView200}
            Assert.Equal(2, g.RowCount)
            Assert.True(CType(g(0, 1), DataGridViewComboBoxCell).Items.Contains(g(0, 1).Value))
        Next
    End Sub
    ' Clearing the post length of a single-length layout stores 0 for that post, not the length typed before.
    <Fact>
    Public Sub ПустаяДлинаСтойкиЗаписываетсяНулём()
        Dim f = Опора(База(П1, О1))
        Try
            f.ComboBox2.SelectedIndex = 3
            f.TextBox32.Text = "5"
            f.TextBox32.Text = ""
            Assert.Equal("0", f.stoica.Split("*"c)(4))
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' A stored post record too short to rebuild stays, with the records after it, whichever post box or layout is changed.
    <Fact>
    Public Sub КороткаяЗаписьСтойкиНеСтираетСледующие()
        Dim f = Опора(База(П1, О1))
        Try
            f.ComboBox2.SelectedIndex = 4
            For Each b In {f.TextBox30, f.TextBox31, f.TextBox32, Nothing}
                f.stoica = "A^" & f.ComboBox30.Text & "*1*0*0*0^C*1*5*6*7"
                If b Is Nothing Then f.ComboBox2.SelectedIndex = 3 Else b.Text = "9"
                Dim z = f.stoica.Split("^"c)
                Assert.Equal(3, z.Length)
                Assert.Equal("A", z(0))
                Assert.StartsWith("C*", z(2))
            Next
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' "Общие настройки" (Button16) loads the base other into the local one, its messages answered.
    Private Shared Sub Импортировать(f As ZENTATIX.Первоначальная, other As String)
        Dim t = Отвечать()
        f.Button16.PerformClick()
        ZENTATIX.My.MyProject.Forms.Первоначальная_настройки.Загрузить(other)
        t.Stop()
        ZENTATIX.My.MyProject.Forms.Первоначальная_настройки.Close()
    End Sub

    ' "Общие настройки" merges another DatabaseLEPPRO.db: its new project (status 1) is added to the local base with status 2.
    <Fact>
    Public Sub НастройкиДобавляютПроектИзДругойБазы()
        Dim f = ZENTATIX.My.MyProject.Forms.Первоначальная
        f.MOZHNO10 = 1
        f.Show()
        Dim local = f.SQLite_DB.Substring("Data Source=".Length)
        Using cn As New SQLiteConnection(f.SQLite_DB)
            cn.Open()
            Call New SQLiteCommand("INSERT INTO Проект (Номер, Шифр, Доп1) VALUES (7, 'СВОЙ', '1')", cn).ExecuteNonQuery()
        End Using
        f.dsПроект.Tables(0).Clear()
        f.daПроект.Fill(f.dsПроект.Tables(0))
        Dim other = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".db")
        File.Copy(local, other)
        Using cn As New SQLiteConnection("Data Source=" & other)
            cn.Open()
            Call New SQLiteCommand("DELETE FROM Проект; INSERT INTO Проект (Номер, Шифр, Тип, Напряжение, Тяжение, Доп1, Доп2, Доп3, Поле8, Поле9, Поле10) VALUES (1, 'ИМП-1', 'Т', 'ВЛ 0,4кВ', '', '1', '', '', '', '', '')", cn).ExecuteNonQuery()
        End Using
        answered.Clear()
        Импортировать(f, other)
        Assert.Equal({"Команда выполнена УСПЕШНО!!!"}, answered.ToArray())
        Assert.Equal("2", Значение(local, "SELECT Доп1 FROM Проект WHERE Номер = 8 AND Шифр = 'ИМП-1'"))
        f.Hide()
    End Sub

    ' The merge keeps what it writes into the first row of a table: the wire's project flags get an entry for each of the
    ' two new projects, and the matched project СВОЙ-1 its new description (read back with a new connection).
    <Fact>
    Public Sub НастройкиСохраняютПервуюСтроку()
        Dim f = ZENTATIX.My.MyProject.Forms.Первоначальная
        f.MOZHNO10 = 1
        f.Show()
        Dim local = f.SQLite_DB.Substring("Data Source=".Length), other = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".db")
        Выполнить(local, "DELETE FROM Проект; DELETE FROM Опора; DELETE FROM Провод",
                  "INSERT INTO Проект (Номер, Шифр, Тип, Доп1) VALUES (1, 'СВОЙ-1', 'Старое', '1')",
                  "INSERT INTO Опора (Номер, Имя, Доп3) VALUES (1, 'О1', '1')",
                  "INSERT INTO Провод (Номер, СИП, [Марка провода], Изготовитель, Проект, Доп3) VALUES (1, 'СИП-2', '3х50', 'З', '1', '1')")
        File.Copy(local, other)
        Выполнить(other, "DELETE FROM Проект; DELETE FROM Опора; DELETE FROM Провод",
                  "INSERT INTO Проект (Номер, Шифр, Тип, Доп1) VALUES (1, 'СВОЙ-1', 'Новое', '1'), (2, 'НОВ-1', 'А', '1'), (3, 'НОВ-2', 'Б', '1')",
                  "INSERT INTO Опора (Номер, Имя, Доп3) VALUES (1, 'НП-1', '1'), (2, 'НП-2', '1')")
        For Each x In {(f.dsПроект, f.daПроект), (f.dsОпора, f.daОпора), (f.dsПровод, f.daПровод)}
            x.Item1.Tables(0).Clear() : x.Item2.Fill(x.Item1.Tables(0))
        Next
        Импортировать(f, other)
        Assert.Equal("1^0^0", Значение(local, "SELECT Проект FROM Провод"))
        Assert.Equal("Новое", Значение(local, "SELECT Тип FROM Проект WHERE Шифр = 'СВОЙ-1'"))
        Assert.Equal(3L, Значение(local, "SELECT COUNT(*) FROM Опора"))
        f.Hide()
    End Sub

    ' A catalogue position new to the local base keeps the first two parts of its imported ДОП2; only its status becomes 2.
    <Fact>
    Public Sub НастройкиДобавляютПозициюКаталогаСоСвоимДОП2()
        Dim f = ZENTATIX.My.MyProject.Forms.Первоначальная
        f.MOZHNO10 = 1
        f.Show()
        Dim local = f.SQLite_DB.Substring("Data Source=".Length), other = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".db")
        Выполнить(local, "DELETE FROM Каталог", "INSERT INTO Каталог (Номер, Позиция, Производитель, ДОП2) VALUES (1, 'СВОЁ', 'З', 'x^y^1')")
        File.Copy(local, other)
        Выполнить(other, "DELETE FROM Каталог", "INSERT INTO Каталог (Номер, Позиция, Производитель, ДОП2) VALUES (1, 'ЗАЖИМ', 'П', 'Трос^А-1^1')")
        f.dsКаталог.Tables(0).Clear() : f.daКаталог.Fill(f.dsКаталог.Tables(0))
        Импортировать(f, other)
        Assert.Equal("Трос^А-1^2", Значение(local, "SELECT ДОП2 FROM Каталог WHERE Позиция = 'ЗАЖИМ'"))
        f.Hide()
    End Sub

    ' The first import into a base with no wires adds the other base's wire.
    <Fact>
    Public Sub НастройкиДобавляютПроводВПустуюБазу()
        Dim f = ZENTATIX.My.MyProject.Forms.Первоначальная
        f.MOZHNO10 = 1
        f.Show()
        Dim local = f.SQLite_DB.Substring("Data Source=".Length), other = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".db")
        Выполнить(local, "DELETE FROM Провод")
        File.Copy(local, other)
        Выполнить(other, "INSERT INTO Провод (Номер, СИП, [Марка провода], Изготовитель, Проект, Доп3) VALUES (1, 'СИП-2', '3х50', 'З', '', '1')")
        f.dsПровод.Tables(0).Clear() : f.daПровод.Fill(f.dsПровод.Tables(0))
        Импортировать(f, other)
        Assert.Equal("3х50", Значение(local, "SELECT [Марка провода] FROM Провод WHERE СИП = 'СИП-2'"))
        f.Hide()
    End Sub

    ' A wire and a project of the other base with no status (NULL) are passed over: the wire and the project after them
    ' are still added.
    <Fact>
    Public Sub НастройкиПропускаютСтрокиБезСтатуса()
        Dim f = ZENTATIX.My.MyProject.Forms.Первоначальная
        f.MOZHNO10 = 1
        f.Show()
        Dim local = f.SQLite_DB.Substring("Data Source=".Length), other = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".db")
        Выполнить(local, "DELETE FROM Проект; DELETE FROM Провод")
        File.Copy(local, other)
        Выполнить(other, "INSERT INTO Проект (Номер, Шифр, Доп1) VALUES (1, 'БЕЗ-1', NULL), (2, 'ИМП-2', '1')",
                  "INSERT INTO Провод (Номер, СИП, [Марка провода], Изготовитель, Проект, Доп3) VALUES (1, 'СИП-2', '3х16', 'З', '0^0', NULL), (2, 'СИП-2', '3х50', 'З', '0^0', '1')")
        Using cn As New SQLiteConnection("Data Source=" & other)
            cn.Open()
            Call New SQLiteCommand("UPDATE Проект SET Доп1 = NULL WHERE Номер = 1; UPDATE Провод SET Доп3 = NULL WHERE Номер = 1", cn).ExecuteNonQuery()
        End Using
        For Each x In {(f.dsПроект, f.daПроект), (f.dsПровод, f.daПровод)}
            x.Item1.Tables(0).Clear() : x.Item2.Fill(x.Item1.Tables(0))
        Next
        Импортировать(f, other)
        Assert.Equal("ИМП-2", Значение(local, "SELECT group_concat(Шифр) FROM Проект"))
        Assert.Equal("3х50", Значение(local, "SELECT group_concat([Марка провода]) FROM Провод"))
        f.Hide()
    End Sub

    ' A new wire that cannot be saved (another window has since written a wire under the number it takes) is shown as
    ' the error, not passed over with the success message.
    <Fact>
    Public Sub НастройкиПоказываютНесохранённыйПровод()
        Dim f = ZENTATIX.My.MyProject.Forms.Первоначальная
        f.MOZHNO10 = 1
        f.Show()
        Dim local = f.SQLite_DB.Substring("Data Source=".Length), other = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".db")
        Выполнить(local, "DELETE FROM Проект; DELETE FROM Провод", "INSERT INTO Провод (Номер, СИП, [Марка провода], Изготовитель, Проект, Доп3) VALUES (1, 'СИП-2', '3х16', 'З', '', '1')")
        File.Copy(local, other)
        Выполнить(other, "DELETE FROM Провод", "INSERT INTO Провод (Номер, СИП, [Марка провода], Изготовитель, Проект, Доп3) VALUES (1, 'СИП-4', '4х25', 'З', '', '1')")
        f.dsПровод.Tables(0).Clear() : f.daПровод.Fill(f.dsПровод.Tables(0))
        Выполнить(local, "INSERT INTO Провод (Номер, СИП, [Марка провода], Изготовитель, Проект, Доп3) VALUES (2, 'СИП-3', '4х16', 'З', '', '1')")
        answered.Clear()
        Импортировать(f, other)
        Assert.Single(answered)
        Assert.Contains("UNIQUE", answered(0))
        f.dsПровод.Tables(0).Clear() : f.daПровод.Fill(f.dsПровод.Tables(0))
        f.Hide()
    End Sub

    ' Two pasted lines mapped as Марка and Артикул fill two rows of BIG_DATA's table and show the Артикул column.
    <Fact>
    Public Sub БуферРаскладываетСтолбцы()
        ZENTATIX.My.MyProject.Forms.BIG_DATA.BufObmen = "Зажим" & vbTab & "A-1" & vbCrLf & "Скоба" & vbTab & "A-2"
        Dim f = ZENTATIX.My.MyProject.Forms.BIG_DATA__Буфер
        f.Show()
        Assert.Equal(2, f.DataGridView1.RowCount)
        f.DataGridView1(2, 0).Value = "Марка"
        f.DataGridView1(2, 1).Value = "Артикул"
        f.ToolStripButton13.PerformClick()
        Dim g = ZENTATIX.My.MyProject.Forms.BIG_DATA.DataGridView100
        Assert.Equal(2, g.RowCount)
        Assert.Equal({"Скоба", "A-2"}, {g(1, 1).Value, g(5, 1).Value})
        Assert.True(g.Columns(5).Visible)
        Assert.True(ZENTATIX.My.MyProject.Forms.BIG_DATA.ToolStripMenuItem37.Checked)
        ZENTATIX.My.MyProject.Forms.BIG_DATA.Dispose()
    End Sub
    ' A typical project edited (description, wire ticked) and saved is in Database1.sdf; the wire's flag for it is set.
    <Fact>
    Public Sub ПроектПравитсяИСохраняется()
        Dim own = База(П1, О1, "INSERT INTO [Провода Ункомтех] (Номер, СИП, [Марка провода], Проект) VALUES (1, 'СИП-2', 'СИП-2 3х50', '0')")
        Try
            Form1Из(own)
            Dim f = ZENTATIX.My.MyProject.Forms.База_данных
            f.Show()
            f.ListBox1.SelectedIndex = 0
            Assert.Equal("Описание", f.RichTextBox2.Text)
            f.ToolStripButton18.PerformClick()
            Assert.False(f.RichTextBox2.ReadOnly)
            f.RichTextBox2.Text = "Новое описание"
            f.CheckedListBox1.SetItemChecked(0, True)
            answered.Clear()
            Dim t = Отвечать()
            f.ToolStripButton19.PerformClick()
            t.Stop()
            Assert.Equal("Новое описание", Значение(own, "SELECT Тип FROM Проект WHERE Шифр = 'П1'"))
            Assert.Equal("1", Значение(own, "SELECT Проект FROM [Провода Ункомтех] WHERE Номер = 1"))
            Assert.True(f.RichTextBox2.ReadOnly)
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' Редактор_БАЗЫ on the base own (the program's DataDirectory) with the base other loaded (ToolStripButton14); act
    ' gets the window and the timer that answers its dialogs, then the window closes.
    Private Shared Sub ВРедакторе(own As String, other As String, act As Action(Of ZENTATIX.Редактор_БАЗЫ, Timer))
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.GetDirectoryName(own))
        Try
            Dim f = ZENTATIX.My.MyProject.Forms.Редактор_БАЗЫ
            f.Show()
            Dim t = Отвечать(f.OpenFileDialog1, other)
            f.ToolStripButton14.PerformClick()
            act(f, t)
            ZENTATIX.My.MyProject.Forms.Первоначальная.MOZHNO10 = 1
            f.Close()
            ZENTATIX.My.MyProject.Forms.Первоначальная.Hide()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' "Добавить новые Опоры!" adds every pole marked + in the loaded base, tied to its typical project.
    <Fact>
    Public Sub РедакторДобавляетНовыеОпоры()
        Dim own = База(П1)
        Dim other = База(П1, О1, О1.Replace("(1, 'О1'", "(2, 'О2'"))
        ВРедакторе(own, other, Sub(f, t)
            Assert.Equal({"2", "2"}, {f.DataGridView30(27, 0).Tag, f.DataGridView30(27, 1).Tag})
            f.ToolStripMenuItem3.PerformClick()
            t.Stop()
            Assert.Equal(2L, Значение(own, "SELECT COUNT(*) FROM Опора WHERE Проект = 'П1' AND Имя IN ('О1', 'О2')"))
            Assert.Equal("1", f.DataGridView30(27, 1).Tag)
        End Sub)
    End Sub
    ' A loaded post whose brand and maker differ from the own post's, though both joined read the same, is new and its info shows no match.
    <Fact>
    Public Sub РедакторСравниваетМаркуИЗаводСтойкиПоОтдельности()
        Const R = "INSERT INTO [Стойка ж/б] (Номер, Марка, Изготовитель) VALUES "
        Dim own = База(R & "(1, 'СВ110-5', 'М')")
        Dim other = База(R & "(1, 'СВ110-', '5М')")
        ВРедакторе(own, other, Sub(f, t)
            t.Stop()
            Assert.Equal("2", f.DataGridView40(14, 0).Tag)
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView4, {New DataGridViewCellEventArgs(15, 0)})
            Dim i = ZENTATIX.My.MyProject.Forms.Редактор_БАЗЫ_Info
            Assert.True(i.Visible)
            Assert.True(i.SplitContainer1.Panel2Collapsed)
            i.Close()
        End Sub)
    End Sub
    ' «Добавить всё» bringing a new project and a new wire of an own project: the own project, now with the same wires, shows equal after the save.
    <Fact>
    Public Sub РедакторДобавляетВсёИСверяетПроект()
        Const W = "INSERT INTO [Провода Ункомтех] (Номер, СИП, [Марка провода], Изготовитель, Проект) VALUES "
        Dim own = База(П1, W & "(1, 'СИП-2', 'A', 'M', '1')")
        Dim other = База(П1, П1.Replace("(1, 'П1'", "(2, 'П2'"), W & "(1, 'СИП-2', 'A', 'M', '1^0')", W & "(2, 'СИП-2', 'B', 'M', '1^0')")
        ВРедакторе(own, other, Sub(f, t)
            Assert.Equal("0", f.DataGridView1(9, 0).Tag)
            f.ToolStripMenuItem6.PerformClick()
            t.Stop()
            Assert.Equal(2L, Значение(own, "SELECT COUNT(*) FROM Проект"))
            Assert.Equal(2L, Значение(own, "SELECT COUNT(*) FROM [Провода Ункомтех]"))
            Assert.Equal("1", f.DataGridView1(9, 0).Tag)
        End Sub)
    End Sub
    ' A loaded wire and pole with no project (NULL) belong to none: the wire and pole after them are still П1's.
    <Fact>
    Public Sub РедакторПропускаетПроводИОпоруБезПроекта()
        Const W = "INSERT INTO [Провода Ункомтех] (Номер, СИП, [Марка провода], Изготовитель, Проект) VALUES "
        Dim other = База(П1, О1, О1.Replace("(1, 'О1'", "(2, 'О0'"), W & "(1, 'СИП-1', 'B', 'M', '1')", W & "(2, 'СИП-2', 'A', 'M', '1')")
        Using cn As New SQLiteConnection("Data Source=" & other)
            cn.Open()
            Call New SQLiteCommand("UPDATE [Провода Ункомтех] SET Проект = NULL WHERE Номер = 1; UPDATE Опора SET Проект = NULL WHERE Номер = 2", cn).ExecuteNonQuery()
        End Using
        ВРедакторе(База(П1), other, Sub(f, t)
            t.Stop()
            Assert.Equal({"СИП-2#A#M", "О1"}, {f.DataGridView10(0, 0).Tag, f.DataGridView10(1, 0).Tag})
        End Sub)
    End Sub
    ' «Добавить всё» whose save fails (another window has since written a project under the number the new one takes)
    ' shows the error instead of ending silently.
    <Fact>
    Public Sub РедакторПоказываетНесохранённоеДобавление()
        Dim own = База(П1)
        Dim other = База(П1, П1.Replace("(1, 'П1'", "(2, 'П2'"))
        ВРедакторе(own, other, Sub(f, t)
            Выполнить(own, "INSERT INTO Проект (Номер, Шифр) VALUES (2, 'П3')")
            answered.Clear()
            f.ToolStripMenuItem6.PerformClick()
            t.Stop()
            Assert.Equal(2, answered.Count)
            Assert.Contains("UNIQUE", answered(1))
            Assert.Equal("П3", Значение(own, "SELECT Шифр FROM Проект WHERE Номер = 2"))
        End Sub)
    End Sub
    ' Saving a pole outside edit mode only tells so and writes nothing.
    <Fact>
    Public Sub ОпораНеСохраняетсяВнеПравки()
        Dim own = База(П1, О1)
        Try
            Form1Из(own)
            Dim f = ZENTATIX.My.MyProject.Forms.База_данных
            f.Show()
            f.ListBox1.SelectedIndex = 0
            f.ListBox3.SelectedItem = "О1"
            f.DataGridView2(1, 2).Value = "Другой"
            answered.Clear()
            Dim t = Отвечать()
            f.ToolStripButton14.PerformClick()
            t.Stop()
            Assert.Equal({"Сохранить опору можно только в режиме редактирования!!!"}, answered.ToArray())
            Assert.Equal("Промежуточная", Значение(own, "SELECT Тип FROM Опора WHERE Номер = 1"))
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub

    ' Deleting a typical project removes its row; its poles stay, without a project.
    <Fact>
    Public Sub ПроектУдаляется()
        Dim own = База(П1, О1)
        Try
            Form1Из(own)
            Dim f = ZENTATIX.My.MyProject.Forms.База_данных
            f.Show()
            f.ListBox1.SelectedIndex = 0
            Dim t = Отвечать()
            f.ToolStripButton21.PerformClick()
            t.Stop()
            Assert.Equal(0L, Значение(own, "SELECT COUNT(*) FROM Проект"))
            Assert.Equal("", Значение(own, "SELECT Проект FROM Опора WHERE Номер = 1"))
            Assert.Equal(0, f.ListBox1.Items.Count)
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' A work list row copied from one pole is pasted in place of another pole's list.
    <Fact>
    Public Sub ВедомостьРаботКопируетсяИВставляется()
        Dim own = База(П1, О1)
        Try
            Dim f = Опора(own)
            Dim g = f.DataGridView7
            g.Rows.Clear()
            f.ToolStripButton26.PerformClick()
            g(0, 0).Value = "Установка опоры"
            g(1, 0).Value = "1"
            f.ToolStripMenuItem14.PerformClick()
            f.ToolStripButton34.PerformClick()
            Assert.Equal(0, g.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            f.ToolStripButton33.PerformClick()
            Assert.Equal({"Установка опоры", "1"}, {g(0, 0).Value, g(1, 0).Value})
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' Two work rows added with «Добавить» offer the list's units, are saved with the pole and shown again on reopening.
    <Fact>
    Public Sub ВедомостьРаботСохраняетсяСОпорой()
        Dim own = База(П1, О1, "UPDATE Опора SET Спецификация = '^^^'")
        Try
            Dim f = Опора(own)
            Dim g = f.DataGridView7
            g.Rows.Clear()
            For Each w In {({"Установка опоры", "1", "шт."}), ({"Рытьё котлована", "2,5", "м³"})}
                f.ToolStripButton26.PerformClick()
                Assert.True(CType(g(2, g.Rows.Count - 1), DataGridViewComboBoxCell).Items.Contains(w(2)))
                g.Rows(g.Rows.Count - 1).SetValues(w)
            Next
            answered.Clear()
            Dim t = Отвечать()
            f.ToolStripButton14.PerformClick()
            t.Stop()
            f.Close()
            g = Опора(own).DataGridView7
            Assert.Equal({"Установка опоры|1|шт.|", "Рытьё котлована|2,5|м³|"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", Enumerable.Range(0, 4).Select(Function(c) r.Cells(c).Value))))
            ZENTATIX.My.MyProject.Forms.База_данных.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' База_данных opened on pole О1 of project П1 (base p), in edit mode.
    Private Shared Function Опора(p As String) As ZENTATIX.База_данных
        Form1Из(p)
        Dim f = ZENTATIX.My.MyProject.Forms.База_данных
        f.Show()
        f.ListBox1.SelectedIndex = 0
        f.ListBox3.SelectedItem = "О1"
        f.ToolStripButton13.PerformClick()
        Return f
    End Function
    ' Main poles chosen per role are written to the poles; with ОП, ОУА and ОА set the project loses its "!".
    <Fact>
    Public Sub ОсновныеОпорыСохраняются()
        Dim own = База(П1, О1, О1.Replace("(1, 'О1'", "(2, 'О2'").Replace("'ОП')", "'')"), О1.Replace("(1, 'О1'", "(3, 'О3'").Replace("'ОП')", "'')"))
        Try
            Form1Из(own)
            Dim f = ZENTATIX.My.MyProject.Forms.База_данных
            f.Show()
            f.ListBox1.SelectedIndex = 0
            f.ToolStripSplitButton1.PerformButtonClick()
            Assert.Equal("О1", f.ToolStripComboBox2.Text)
            f.ToolStripComboBox4.Text = "О3"
            f.ToolStripComboBox5.Text = "О2"
            f.ToolStripMenuItem6.PerformClick()
            Assert.Equal({"П1"}, f.ListBox1.Items.Cast(Of String).ToArray())
            Assert.Equal("ОА", Значение(own, "SELECT Выбор FROM Опора WHERE Имя = 'О2'"))
            Assert.Equal("ОУА", Значение(own, "SELECT Выбор FROM Опора WHERE Имя = 'О3'"))
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' In project edit the tension grid's menu adds a circuit row numbered after the last and removes the last.
    <Fact>
    Public Sub ЦепьДобавляетсяИУдаляется()
        Dim own = База(П1)
        Try
            Form1Из(own)
            Dim f = ZENTATIX.My.MyProject.Forms.База_данных
            f.Show()
            f.ListBox1.SelectedIndex = 0
            f.ToolStripButton18.PerformClick()
            Dim g = f.DataGridView5
            Assert.Same(f.ContextMenuStrip2, g.ContextMenuStrip)
            f.ToolStripMenuItem19.PerformClick()
            Assert.Equal({"1", "5", "2", ""}, {g(0, 0).Value, g(1, 0).Value, g(0, 1).Value, g(1, 1).Value})
            f.ToolStripMenuItem20.PerformClick()
            Assert.Equal(1, g.RowCount)
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' Adding a typical project that has no wires gives each own wire the flag "0" for it and brings its pole over.
    <Fact>
    Public Sub РедакторДобавляетПроектБезПроводов()
        Dim own = База(П1.Replace("'П1'", "'П0'"), "INSERT INTO [Провода Ункомтех] (Номер, СИП, [Марка провода], Проект) VALUES (1, 'СИП-2', 'СИП-2 3х50', '1')")
        Dim other = База(П1, О1)
        ВРедакторе(own, other, Sub(f, t)
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView10, {New DataGridViewCellEventArgs(11, 0)})
            t.Stop()
            Assert.Equal("1^0", Значение(own, "SELECT Проект FROM [Провода Ункомтех] WHERE Номер = 1"))
            Assert.Equal(1L, Значение(own, "SELECT COUNT(*) FROM Опора WHERE Проект = 'П1' AND Имя = 'О1'"))
        End Sub)
    End Sub

    ' Boxes ticked on an edited pole are saved in its Оборудование field, a digit per box: the first gives "1", the sixth "5".
    <Fact>
    Public Sub ФлагиОпорыСохраняются()
        Dim own = База(П1, О1)
        Dim f = Опора(own)
        Try
            f.CheckBox100.Checked = True : f.CheckBox105.Checked = True
            Dim t = Отвечать()
            f.ToolStripButton14.PerformClick()
            t.Stop()
            Assert.Equal("15", Значение(own, "SELECT Оборудование FROM Опора WHERE Номер = 1"))
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' A pole's stored Оборудование digits tick their boxes when the pole is chosen: "15" the first and the sixth.
    <Fact>
    Public Sub ФлагиОпорыЧитаются()
        Form1Из(База(П1, О1, "UPDATE Опора SET Оборудование = '15'"))
        Try
            Dim f = ZENTATIX.My.MyProject.Forms.База_данных
            f.Show()
            f.ListBox1.SelectedIndex = 0
            f.ListBox3.SelectedItem = "О1"
            Assert.Equal({True, False, True}, {f.CheckBox100.Checked, f.CheckBox101.Checked, f.CheckBox105.Checked})
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
    ' The first project added to a base without projects is selected in the list after the save.
    <Fact>
    Public Sub ПервыйПроектДобавляется()
        Form1Из(База())
        Try
            Dim f = ZENTATIX.My.MyProject.Forms.База_данных
            f.Show()
            f.ToolStripButton20.PerformClick()
            f.TextBox9.Text = "П2"
            Dim t = Отвечать()
            f.ToolStripButton19.PerformClick()
            t.Stop()
            Assert.Equal("П2!", f.ListBox1.SelectedItem)
            f.Close()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub
End Class

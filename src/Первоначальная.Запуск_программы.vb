' On load, the form makes sure a per-user folder under AppData\Local holds working copies of two
' SQLite databases and a settings text file, copying each from the install folder only when it is
' missing, and stores the connection strings in shared fields. It then fills data sets from tables
' in both databases and binds them to eight grids on Первоначальная_База, applies the stored style
' and text settings, and, when MOZHNO10 is 0, runs the splash, expiry, key and web checks. Each
' stage sits in its own Try block; only the first one reports a failure, so a failing stage leaves
' its fields as they were and later stages still run. Every GoTo lands at ww, after which RAZR
' decides whether the window opens or the process ends.
Imports System.Data.SQLite
Imports System.IO
Imports System.Net

Partial Public Class Первоначальная
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' The order of the stages matters: SQLite_DB and SQLite_DBKL must be set before the fill
    ''' blocks that open them, and the settings file must be copied before it is read further down.
    ''' </summary>
    Private Sub Первоначальная_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The base path ends with a backslash, so the folder and file names below are appended
            ' directly without a separator.
            Dim filePath As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) + "\AppData\Local\"
            Dim check = My.Computer.FileSystem.DirectoryExists(filePath + "ZENTATIX проект")
            ' A fresh folder gets a copy of the installed database; later runs find it and keep
            ' using it, so rows the user changed are not replaced by the install copy.
            If check = False Then
                My.Computer.FileSystem.CreateDirectory(filePath + "ZENTATIX проект")
                Dim ss = Application.StartupPath + "\База"
                FileCopy(ss + "\DatabaseLEPPRO.db", filePath + "ZENTATIX проект\DatabaseLEPPRO.db")
                PUTBAZASQLite = filePath + "ZENTATIX проект"
                SQLite_DB = "Data Source=" & PUTBAZASQLite & "\DatabaseLEPPRO.db"
            Else
                ' The Else branch also covers a folder that exists without the database file, so a
                ' deleted file is restored from the install folder on the next start.
                If File.Exists(filePath + "ZENTATIX проект\DatabaseLEPPRO.db") Then
                    PUTBAZASQLite = filePath + "ZENTATIX проект"
                    SQLite_DB = "Data Source=" & PUTBAZASQLite & "\DatabaseLEPPRO.db"
                Else
                    Dim ss = Application.StartupPath + "\База"
                    FileCopy(ss + "\DatabaseLEPPRO.db", filePath + "ZENTATIX проект\DatabaseLEPPRO.db")
                    PUTBAZASQLite = filePath + "ZENTATIX проект"
                    SQLite_DB = "Data Source=" & PUTBAZASQLite & "\DatabaseLEPPRO.db"
                End If
            End If
        Catch ex As Exception
            ' If this stage fails, SQLite_DB keeps its earlier value and the first fill block
            ' below fails silently, so no grids on Первоначальная_База get the five tables.
            MsgBox("Нет доступа к папке юзера!!!" & vbCr & "(скачайте с сайта новую версию!)", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try

        ' By now the first stage has usually created the folder, so this block normally takes the
        ' Else branch; PUTBAZASQLite is reassigned to the same folder path.
        Try
            Dim filePath As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) + "\AppData\Local\"
            Dim check = My.Computer.FileSystem.DirectoryExists(filePath + "ZENTATIX проект")
            If check = False Then
                My.Computer.FileSystem.CreateDirectory(filePath + "ZENTATIX проект")
                Dim ss = Application.StartupPath + "\База"
                FileCopy(ss + "\DatabaseKVLproekt.db", filePath + "ZENTATIX проект\DatabaseKVLproekt.db")
                PUTBAZASQLite = filePath + "ZENTATIX проект"
                SQLite_DBKL = "Data Source=" & PUTBAZASQLite & "\DatabaseKVLproekt.db"
            Else
                If File.Exists(filePath + "ZENTATIX проект\DatabaseKVLproekt.db") Then
                    PUTBAZASQLite = filePath + "ZENTATIX проект"
                    SQLite_DBKL = "Data Source=" & PUTBAZASQLite & "\DatabaseKVLproekt.db"
                Else
                    Dim ss = Application.StartupPath + "\База"
                    FileCopy(ss + "\DatabaseKVLproekt.db", filePath + "ZENTATIX проект\DatabaseKVLproekt.db")
                    PUTBAZASQLite = filePath + "ZENTATIX проект"
                    SQLite_DBKL = "Data Source=" & PUTBAZASQLite & "\DatabaseKVLproekt.db"
                End If
            End If
        Catch ex As Exception

        End Try

        ' The settings file is copied only when absent, and this relies on the folder created
        ' above; if the folder is missing, FileCopy throws and the reading block further down
        ' finds no file.
        Try
            Dim filePath As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) + "\AppData\Local\"
            Dim check = File.Exists(filePath + "ZENTATIX проект\Общие настройки.txt")
            If check = False Then
                Dim ss = Application.StartupPath
                FileCopy(ss + "\Общие настройки.txt", filePath + "ZENTATIX проект\Общие настройки.txt")
            End If
        Catch ex As Exception

        End Try


        ' One connection serves all five tables, and Finally closes it even if a Fill throws. A
        ' failure on one table skips the tables after it, while grids already bound keep their
        ' data.
        Try
            Dim cn As SQLiteConnection = New SQLiteConnection(SQLite_DB)
            cn.Open()
            Try
                Dim SQL As String = "SELECT * FROM Проект"
                daПроект = New SQLiteDataAdapter(SQL, cn)
                ' GetUpdateCommand builds the UPDATE from the SELECT * schema and needs a primary
                ' key or unique column in the result; without one it throws and the rest of the
                ' block is skipped.
                Dim cb As New SQLiteCommandBuilder(daПроект)
                daПроект.UpdateCommand = cb.GetUpdateCommand()
                ' Fill creates the table in dsПроект on first use, so Tables(0) below is the table
                ' this query produced.
                daПроект.Fill(dsПроект)
                Первоначальная_База.DataGridView1.DataSource = dsПроект.Tables(0).DefaultView

                SQL = "SELECT * FROM Каталог"
                daКаталог = New SQLiteDataAdapter(SQL, cn)
                Dim cb4 As New SQLiteCommandBuilder(daКаталог)
                daКаталог.UpdateCommand = cb4.GetUpdateCommand()
                daКаталог.Fill(dsКаталог)
                Первоначальная_База.DataGridView2.DataSource = dsКаталог.Tables(0).DefaultView

                SQL = "SELECT * FROM Опора"
                daОпора = New SQLiteDataAdapter(SQL, cn)
                Dim cb3 As New SQLiteCommandBuilder(daОпора)
                daОпора.UpdateCommand = cb3.GetUpdateCommand()
                daОпора.Fill(dsОпора)
                Первоначальная_База.DataGridView3.DataSource = dsОпора.Tables(0).DefaultView

                SQL = "SELECT * FROM Стойка"
                daСтойка = New SQLiteDataAdapter(SQL, cn)
                Dim cb5 As New SQLiteCommandBuilder(daСтойка)
                daСтойка.UpdateCommand = cb5.GetUpdateCommand()
                daСтойка.Fill(dsСтойка)
                Первоначальная_База.DataGridView4.DataSource = dsСтойка.Tables(0).DefaultView

                SQL = "SELECT * FROM Провод"
                daПровод = New SQLiteDataAdapter(SQL, cn)
                Dim cb2 As New SQLiteCommandBuilder(daПровод)
                daПровод.UpdateCommand = cb2.GetUpdateCommand()
                daПровод.Fill(dsПровод)
                Первоначальная_База.DataGridView5.DataSource = dsПровод.Tables(0).DefaultView

            Finally
                cn.Close()
            End Try
        Catch ex As Exception

        End Try

        Try
            ' Same pattern for the second database: three tables bound to grids 6 to 8, with the
            ' connection closed in Finally.
            Dim cn As SQLiteConnection = New SQLiteConnection(SQLite_DBKL)
            cn.Open()
            Try
                Dim SQL As String = "SELECT * FROM Каталог"
                daКаталогКЛ = New SQLiteDataAdapter(SQL, cn)
                Dim cb6 As New SQLiteCommandBuilder(daКаталогКЛ)
                daКаталогКЛ.UpdateCommand = cb6.GetUpdateCommand()
                daКаталогКЛ.Fill(dsКаталогКЛ)
                Первоначальная_База.DataGridView6.DataSource = dsКаталогКЛ.Tables(0).DefaultView

                SQL = "SELECT * FROM Кабель"
                daКабель = New SQLiteDataAdapter(SQL, cn)
                Dim cb7 As New SQLiteCommandBuilder(daКабель)
                daКабель.UpdateCommand = cb7.GetUpdateCommand()
                daКабель.Fill(dsКабель)
                Первоначальная_База.DataGridView7.DataSource = dsКабель.Tables(0).DefaultView

                SQL = "SELECT * FROM Траншея"
                daТраншея = New SQLiteDataAdapter(SQL, cn)
                Dim cb8 As New SQLiteCommandBuilder(daТраншея)
                daТраншея.UpdateCommand = cb8.GetUpdateCommand()
                daТраншея.Fill(dsТраншея)
                Первоначальная_База.DataGridView8.DataSource = dsТраншея.Tables(0).DefaultView

            Finally
                cn.Close()
            End Try
        Catch ex As Exception

        End Try

        ' Cell (1, 1) is the second column of the second row. A grid with fewer than two rows
        ' throws, and the grids after it in the list keep their default current cell.
        Try
            Первоначальная_База.DataGridView1.CurrentCell = Первоначальная_База.DataGridView1(1, 1)
            Первоначальная_База.DataGridView2.CurrentCell = Первоначальная_База.DataGridView2(1, 1)
            Первоначальная_База.DataGridView3.CurrentCell = Первоначальная_База.DataGridView3(1, 1)
            Первоначальная_База.DataGridView4.CurrentCell = Первоначальная_База.DataGridView4(1, 1)
            Первоначальная_База.DataGridView5.CurrentCell = Первоначальная_База.DataGridView5(1, 1)
            Первоначальная_База.DataGridView6.CurrentCell = Первоначальная_База.DataGridView6(1, 1)
            Первоначальная_База.DataGridView7.CurrentCell = Первоначальная_База.DataGridView7(1, 1)
            Первоначальная_База.DataGridView8.CurrentCell = Первоначальная_База.DataGridView8(1, 1)
        Catch ex As Exception

        End Try

        Try
            ' Style 0 paints this form, Главная and Label1 dark green (0, 64, 0), and style 1
            ' paints them dark grey (64, 64, 64); any other value leaves the designer colours.
            programaCAD = My.Settings.Программа
            STILLEPRPO = My.Settings.Стиль
            If STILLEPRPO = 0 Then
                Me.BackColor = Color.FromArgb(0, 64, 0)
                Главная.BackColor = Color.FromArgb(0, 64, 0)
                Label1.BackColor = Color.FromArgb(0, 64, 0)
            End If
            If STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
                Главная.BackColor = Color.FromArgb(64, 64, 64)
                Label1.BackColor = Color.FromArgb(64, 64, 64)
            End If
        Catch ex As Exception

        End Try

        Try
            PUTBD = My.Settings.ПутьБД
        Catch ex As Exception

        End Try

        Try
            Call PEREMEN()
        Catch ex As Exception

        End Try

        ' Lines are read by index: 0 to SHABLON, 1 to PODPISI, 2 sets IAZIK only for "0" or "1", 3
        ' sets OKNO only for "0", and 4 replaces OKRUGLENIE unless it is "0". A file with three
        ' lines assigns the first three and then throws on index 3, leaving OKNO and OKRUGLENIE
        ' unchanged.
        Try
            Dim filePath As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) + "\AppData\Local\"
            Dim check = File.Exists(filePath + "ZENTATIX проект\Общие настройки.txt")
            If check = True Then
                Dim FilePat() As String = System.IO.File.ReadAllLines(filePath + "ZENTATIX проект\Общие настройки.txt")
                SHABLON = FilePat(0)
                PODPISI = FilePat(1)
                If FilePat(2) = "0" Then IAZIK = 0
                If FilePat(2) = "1" Then IAZIK = 1
                If FilePat(3) = "0" Then OKNO = 0
                If FilePat(4) <> "0" Then OKRUGLENIE = FilePat(4)
            End If
        Catch ex As Exception

        End Try

        Try
            ' Everything up to ww runs only when MOZHNO10 is 0; otherwise control goes straight to
            ' the closing block, where RAZR still decides between showing the window and ending.
            If MOZHNO10 = 0 Then
                Заставка.Show()
                Заставка.Update()
                ' Show and Update paint the splash first; the 1.5 second sleep then blocks the UI
                ' thread, so the splash stays visible without processing messages.
                System.Threading.Thread.Sleep(1500)

                Try
                    ' The marker file left by an earlier run sets MOZHNO99 before any network
                    ' access, so the flag holds even when the web check below cannot run.
                    If System.IO.File.Exists(Application.StartupPath + "\NewFile.txt") = True Then
                        MOZHNO99 = 1
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' And binds tighter than Or, so the test reads (month past the limit And year
                    ' past the first limit) Or year past the second limit. End stops the process
                    ' at once, and nothing after it in the method runs.
                    If My.Computer.Clock.LocalTime.Month > 8 And My.Computer.Clock.LocalTime.Year > 2026 Or My.Computer.Clock.LocalTime.Year > 2027 Then
                        MsgBox("СРОК ВЕРСИИ ЗАКОНЧИЛСЯ!!!" & vbCr & "(скачайте с сайта новую версию!)", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' IAZIK 0 gives Russian titles and tooltips and 1 gives English; any other
                    ' value leaves the designer texts. DEMO only changes the title wording.
                    If IAZIK = 0 Then
                        If DEMO = 0 Then
                            Me.Text = "ZENTATIX проект (Версия №" + VERSIA + ")"
                        Else
                            Me.Text = "ZENTATIX проект (DEMO версия №" + VERSIA + ")"
                        End If
                        ToolTip1.SetToolTip(Button10, "Приложение для проектирования воздушных линий")
                        ToolTip1.SetToolTip(Button7, "Приложение для проектирования кабельных линий")
                        ToolTip1.SetToolTip(Button8, "Приложение для работы с документацией")
                        ToolTip1.SetToolTip(Button16, "Общие настройки")
                        Button6.Text = "Можно скачать новую версию!!!"
                    End If
                    If IAZIK = 1 Then
                        If DEMO = 0 Then
                            Me.Text = "Main window (Version №" + VERSIA + ")"
                        Else
                            Me.Text = "Main window (DEMO version №" + VERSIA + ")"
                        End If
                        ToolTip1.SetToolTip(Button10, "Airline Design Application")
                        ToolTip1.SetToolTip(Button7, "Cable Line Design Application")
                        ToolTip1.SetToolTip(Button8, "Documentation Application")
                        Button6.Text = "You can download the new version!!!"
                        ToolTip1.SetToolTip(Button16, "General settings")
                    End If
                Catch ex As Exception

                End Try

                Call POLZOV()


                Call ZASHITA()

                ' When RAZR is 1 here, the jump skips every network step, and the closing block
                ' then ends the program because RAZR is not 0.
                If RAZR = 1 Then
                    GoTo ww
                End If

                Try
                    ' The default text is set first and is overwritten later only if there is no
                    ' network or a different version is found.
                    Label7.Text = "Обновление программы не требуется!!!"
                    Label7.ForeColor = Color.White
                    If My.Computer.Network.IsAvailable = False Then
                        Label7.Text = "Наличие обновлений проверить не удалось. Нет доступа к интернету!"
                        GoTo ww
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' The user name comes from a late-bound COM object and is lower-cased. For
                    ' names other than the two listed ones, the SCHETCHIK address is fetched and
                    ' its body is read and discarded.
                    Dim pc As Object = CreateObject("WScript.Network")
                    Dim userName As String = pc.UserName.ToString().ToLower
                    Try
                        If userName <> "dev_user1" And userName <> "dev.user2" Then
                            Dim webClient As New System.Net.WebClient
                            Dim url As String = SCHETCHIK
                            Dim stream As System.IO.Stream = webClient.OpenRead(url)
                            Dim reader As System.IO.StreamReader = New System.IO.StreamReader(stream)
                            Dim result = reader.ReadToEnd
                            reader.Close()
                            webClient.Dispose()
                        End If
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

                Try
                    Dim jt As Integer = dataSEG.Year
                    ' A result whose year is 1 skips every expiry test and leaves DEMO unchanged;
                    ' any failure, including a bad DataOK, falls into the empty Catch with the
                    ' same effect.
                    dataSEG = GetNetworkTime()
                    Dim gg As Integer = dataSEG.Year
                    Dim mm As Integer = dataSEG.Month
                    Dim dd As Integer = dataSEG.Day
                    If gg <> 1 Then
                        ' DataOK is split on dots as day, month, year in subs(0), subs(1) and
                        ' subs(2). The three tests cascade: a later year expires the key, then a
                        ' later month in the same year, then a later day in the same month and
                        ' year. Only if all three pass is DEMO set to 0.
                        Dim subs As String() = DataOK.Split(New Char() {"."c})
                        If gg > CInt(subs(2)) Then
                            ' The stored Ссылка setting is cleared and saved before Form3 opens
                            ' modally, so the cleared value persists even if the program then ends
                            ' at the closing block.
                            My.Settings.Ссылка = ""
                            My.Settings.Save()
                            MsgBox("Действие Вашего ключа закончилось!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Заставка.Close()
                            Form3.ShowDialog()
                            GoTo ww
                        End If

                        If mm > CInt(subs(1)) And gg = CInt(subs(2)) Then
                            My.Settings.Ссылка = ""
                            My.Settings.Save()
                            MsgBox("Действие Вашего ключа закончилось!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Заставка.Close()
                            Form3.ShowDialog()
                            GoTo ww
                        End If

                        If dd > CInt(subs(0)) And mm = CInt(subs(1)) And gg = CInt(subs(2)) Then
                            My.Settings.Ссылка = ""
                            My.Settings.Save()
                            MsgBox("Действие Вашего ключа закончилось!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Заставка.Close()
                            Form3.ShowDialog()
                            GoTo ww
                        End If
                        DEMO = 0
                    End If

                Catch ex As Exception

                End Try

                ' The tag is cleared so that it stays empty unless the video check below extracts
                ' text.
                Button18.Tag = ""

                Dim obnov As Integer = 0
                Try
                    Dim vers As String = My.Application.Info.Version.ToString
                    Dim webClient As New System.Net.WebClient
                    Dim url As String = " https://files.example/d/version-info"

                    Dim stream As System.IO.Stream = webClient.OpenRead(url)
                    Dim reader As System.IO.StreamReader = New System.IO.StreamReader(stream)
                    Dim result = reader.ReadToEnd
                    reader.Close()
                    If result.Contains("Версия программы_") Then
                        ' The offset 17 is the length of "Версия программы_", and 8 characters
                        ' follow. Any difference from Label6.Text, not only a higher version,
                        ' turns Label7 yellow. Fewer than 8 trailing characters throw into the
                        ' outer Catch, which also skips the video check and webClient.Dispose.
                        Dim br As String = result.Substring(result.IndexOf("Версия программы_") + 17, 8)
                        obnov = 1
                        If br <> "" Then
                            If Label6.Text <> br Then
                                Label7.Text = "На сайте можно скачать обновление программы!!!"
                                Label7.ForeColor = Color.Yellow
                            End If
                        End If
                    Else

                        ' This fallback runs only when the first text lacks the marker. TLS 1.2 is
                        ' set process-wide before the request, and the request bypasses any proxy.
                        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                        Dim request As HttpWebRequest = WebRequest.Create("https://www.lineproject.example/news.html")
                        request.Proxy = Nothing
                        request.UserAgent = "Test"
                        Dim response As HttpWebResponse = request.GetResponse
                        Dim stram As Stream = response.GetResponseStream
                        Dim sr As New StreamReader(stram)
                        Dim result2 As String = sr.ReadToEnd()
                        sr.Close()
                        If result2.Contains("Версия программы ZENTATIX_") Then
                            ' The offset 26 is the length of "Версия программы ZENTATIX_", and 9
                            ' characters are taken. This is one more than the primary source, so
                            ' the two sources are not interchangeable.
                            Dim ty As String = result2.Substring(result2.IndexOf("Версия программы ZENTATIX_") + 26, 9)
                            If ty <> "" Then
                                If Label6.Text <> ty Then
                                    Label7.Text = "На сайте можно скачать обновление программы!!!"
                                    Label7.ForeColor = Color.Yellow
                                End If
                            End If
                        End If


                    End If
                    ' The video check has its own Try, so its failure does not skip the
                    ' webClient.Dispose call that follows it.
                    Try
                        Dim urlа As String = " https://files.example/d/video-info"

                        Dim streamа As System.IO.Stream = webClient.OpenRead(urlа)
                        Dim readerа As System.IO.StreamReader = New System.IO.StreamReader(streamа)
                        Dim resultа = readerа.ReadToEnd
                        readerа.Close()
                        If resultа.Contains("Новое видео ZENTATIX(") Then
                            ' The offset 21 is the length of "Новое видео ZENTATIX(". The 50 characters
                            ' after it are copied up to the first ")", so "abc)xyz" yields "abc".
                            ' Fewer than 50 trailing characters throw, and no video notice is
                            ' shown.
                            Dim br As String = resultа.Substring(resultа.IndexOf("Новое видео ZENTATIX(") + 21, 50)
                            Dim br1 As String = ""
                            For ii As Integer = 0 To br.Length - 1
                                If br.Substring(ii, 1) <> ")" Then
                                    br1 = br1 & br.Substring(ii, 1)
                                Else
                                    Exit For
                                End If
                            Next
                            If br1 <> "" Then
                                ' Button18.Tag keeps the text between the parentheses; an
                                ' immediate ")" gives an empty string, and then neither the tag
                                ' nor Label8 changes.
                                Button18.Tag = br1
                                Label8.Text = "На канале программы появился новый ролик!!!"
                                Label8.ForeColor = Color.Yellow
                            End If
                        Else
                            ' This is the same fallback page as the version check and is fetched
                            ' again here, because only the primary text was tested for the video
                            ' marker.
                            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                            Dim request As HttpWebRequest = WebRequest.Create("https://www.lineproject.example/news.html")
                            request.Proxy = Nothing
                            request.UserAgent = "Test"
                            Dim response As HttpWebResponse = request.GetResponse
                            Dim stram As Stream = response.GetResponseStream
                            Dim sr As New StreamReader(stram)
                            Dim result2 As String = sr.ReadToEnd()
                            sr.Close()
                            If result2.Contains("Новое видео ZENTATIX(") Then
                                Dim br As String = result2.Substring(result2.IndexOf("Новое видео ZENTATIX(") + 21, 50)
                                Dim br1 As String = ""
                                For ii As Integer = 0 To br.Length - 1
                                    If br.Substring(ii, 1) <> ")" Then
                                        br1 = br1 & br.Substring(ii, 1)
                                    Else
                                        Exit For
                                    End If
                                Next
                                If br1 <> "" Then
                                    Button18.Tag = br1
                                    Label8.Text = "На канале программы появился новый ролик!!!"
                                    Label8.ForeColor = Color.Yellow
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    webClient.Dispose()
                Catch ex As Exception

                End Try

                ' The value set by the version check is cleared here before the page check.
                obnov = 0
                Try
                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                    Dim request As HttpWebRequest = WebRequest.Create("https://www.lineproject.example/news.html")
                    request.Proxy = Nothing
                    request.UserAgent = "Test"

                    Dim response As HttpWebResponse = request.GetResponse
                    Dim stram As Stream = response.GetResponseStream
                    Dim sr As New StreamReader(stram)
                    Dim result2 As String = sr.ReadToEnd()
                    ' The page marker creates the file that the start of the next run checks, and
                    ' its absence deletes it. File.Delete does not throw for a missing file, so
                    ' MOZHNO99 is still 0 in that case.
                    If result2.Contains("Полный крах") = True Then
                        System.IO.File.CreateText(Application.StartupPath + "\NewFile.txt")
                        MOZHNO99 = 1
                    Else
                        MOZHNO99 = 0
                        System.IO.File.Delete(Application.StartupPath + "\NewFile.txt")
                    End If

                    Try
                        ' The page is upper-cased before the key test, so it can match only when
                        ' polz itself has no lower-case letters.
                        result2 = result2.ToUpper()

                        ' A matching key is handled like an expired one: Ссылка is cleared and
                        ' saved, Form3 opens modally, and control jumps to ww.
                        If result2.Contains(polz + "_КРАХ") = True Then


                            My.Settings.Ссылка = ""
                            My.Settings.Save()
                            MsgBox("Данный ключ заблокирован!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Заставка.Close()
                            Form3.ShowDialog()
                            GoTo ww
                        End If
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

                Try
                    ' Unless a fixed desktop file exists, the copy under the Файлы folder is
                    ' deleted and downloaded again. A failed download leaves that copy missing
                    ' until the next run.
                    If Not System.IO.File.Exists("C:\Users\Adm\Desktop\Старое\ZENTATIX проект.txt") Then
                        If System.IO.File.Exists(Application.StartupPath + "\Файлы\ZENTATIX проект.txt") = True Then
                            System.IO.File.Delete(Application.StartupPath + "\Файлы\ZENTATIX проект.txt")
                        End If
                        Dim mys As New System.Net.WebClient
                        mys.DownloadFile("https://files.example/d/project-file.txt", Application.StartupPath + "\Файлы\ZENTATIX проект.txt")
                    End If

                Catch ex As Exception

                End Try
            End If
' Every GoTo ww lands here, inside the outer Try, so the closing block below runs next in every
' path that did not call End.
ww:
        Catch ex As Exception

        End Try
        Try
            ' With RAZR 0, the splash is closed, Button6 gets focus, zacr is set to 1 and the
            ' window is restored to normal size. Any other RAZR value ends the process through
            ' End.
            If RAZR = 0 Then
                Заставка.Close()
                Try
                    Button6.Focus()
                    zacr = 1
                Catch ex As Exception

                End Try

                ' This runs even if the focus step failed, because that step has its own Try.
                Me.WindowState = FormWindowState.Normal

            Else
                End
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class

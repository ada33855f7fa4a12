' Holds the start form's shared state and the parts of license checking that read the machine and
' the key file. Public fields carry settings, SQLite paths and data sets, and the tables MasGOT,
' MasNN and MASpolzov. The shared Rijndael instance used by ZASHITA and DecryptKeyFile is among
' them. The form registers itself as the thread's COM message filter, so calls that a busy COM
' server rejects are retried after one second. Its WndProc snaps the window to the edges of the
' screen's working area. GetProcessorID and GetMotherBoardID read hardware IDs through WMI.
' DecryptKeyFile decrypts the key file beside the executable and decodes its five fields with a
' position-dependent shift over a 40-symbol alphabet.
Imports System.Drawing.Drawing2D
Imports System
Imports System.Windows
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography
Partial Public Class Первоначальная
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    Public zacr As Integer = 1
    Public MOZHNO10 As Integer = 0
    Public SCACH As String = "https://yadi.sk/d/EXAMPLE_ID_1"
    Public SCHETCHIK As String = "https://yadi.sk/d/EXAMPLE_ID_2"
    Public SCACH1 As String = "https://drive.google.com/file/d/EXAMPLE_ID_3/view?usp=sharing"
    Public SCHETCHIK1 As String = "https://yadi.sk/d/EXAMPLE_ID_4"
    Public VERSIA As String = "6.2"
    Public pam1 As String = ""
    Public pam2 As String = ""
    Public pam3 As String = ""
    Public pam4 As String = ""
    Public MOZHNO99 As Integer = 0
    Public OKRUGLENIE As String = "0.00"
    ''' <summary>
    ''' While OKNO is 1, WndProc snaps the window to the working-area edges; any other value turns
    ''' the snapping off.
    ''' </summary>
    Public OKNO As Integer = 1
    Public rng As New Random()
    ''' <summary>
    ''' ZASHITA sets DEMO from the fourth field of the key file: 1 for a demo key, otherwise 0.
    ''' </summary>
    Public DEMO As Integer = 0
    Public STILLEPRPO As Integer = 0
    ''' <summary>
    ''' polz receives the decoded first field of the key file, which ZASHITA compares with the key
    ''' and the Ссылка setting.
    ''' </summary>
    Public polz As String = ""
    Public programaCAD As Integer = 0
    Public PUTBD As String = ""
    ''' <summary>
    ''' One Rijndael instance for the whole form; DecryptKeyFile overwrites its Key and IV on every
    ''' call, so any other use of it sees those values until it sets its own.
    ''' </summary>
    Public Rijndael As New RijndaelManaged()
    Public Number As String = ""
    Public FOR3 As Integer = 0
    ''' <summary>
    ''' The 40-symbol alphabet used at indexes 0 to 39 by ZASHITA's folding and by DecryptKeyFile's
    ''' decoding; the array has 41 slots, and index 40 is never read in this class.
    ''' </summary>
    Public MasGOT(40) As String
    ''' <summary>
    ''' Shift amounts for character positions 0 to 50 of the key file; DecryptKeyFile uses a fixed
    ''' 21 for later positions.
    ''' </summary>
    Public MasNN(50) As Integer
    ''' <summary>
    ''' Blocklist of 3001 slots that POLZOV packs from index 0; ZASHITA scans it up to the first
    ''' empty slot.
    ''' </summary>
    Public MASpolzov(3000) As String
    Public IAZIK As Integer = 0
    Public SHABLON As String = "0"
    Public PODPISI As String = "0"
    ''' <summary>
    ''' The SQLite databases live in the База folder next to the executable.
    ''' </summary>
    Public PUTBAZASQLite As String = Application.StartupPath & "\База"
    Public SQLite_DB As String = "Data Source=" & Application.StartupPath & "\База\DatabaseLEPPRO.db"
    Public SQLite_DBKL As String = "Data Source=" & Application.StartupPath & "\База\DatabaseKVLproekt.db"
    Public dsПроект As New DataSet()
    Public daПроект As New System.Data.SQLite.SQLiteDataAdapter()
    Public dsКаталог As New DataSet()
    Public daКаталог As New System.Data.SQLite.SQLiteDataAdapter()
    Public dsОпора As New DataSet()
    Public daОпора As New System.Data.SQLite.SQLiteDataAdapter()
    Public dsСтойка As New DataSet()
    Public daСтойка As New System.Data.SQLite.SQLiteDataAdapter()
    Public dsПровод As New DataSet()
    Public daПровод As New System.Data.SQLite.SQLiteDataAdapter()
    Public dsКаталогКЛ As New DataSet()
    Public daКаталогКЛ As New System.Data.SQLite.SQLiteDataAdapter()
    Public dsКабель As New DataSet()
    Public daКабель As New System.Data.SQLite.SQLiteDataAdapter()
    Public dsТраншея As New DataSet()
    Public daТраншея As New System.Data.SQLite.SQLiteDataAdapter()
    ''' <summary>
    ''' When RAZR is 1 as ZASHITA ends, the process terminates there.
    ''' </summary>
    Public RAZR As Integer = 0

    ''' <summary>
    ''' COM message-filter callback for calls coming in to this thread; returning 0,
    ''' SERVERCALL_ISHANDLED, accepts every incoming call.
    ''' </summary>
    Public Function HandleInComingCall(ByVal dwCallType As Integer, ByVal hTaskCaller As IntPtr, ByVal dwTickCount As Integer, ByVal lpInterfaceInfo As IntPtr) As Integer Implements IMessageFilter.HandleInComingCall
        Return 0
    End Function


    ''' <summary>
    ''' COM calls this when a server rejects or defers a call this thread made. A return of 100 or
    ''' more is read as the wait in milliseconds before retrying. Because it never returns -1, the
    ''' call is never cancelled here and keeps being retried while the server stays busy.
    ''' </summary>
    Public Function RetryRejectedCall(ByVal hTaskCallee As IntPtr, ByVal dwTickCount As Integer, ByVal dwRejectType As Integer) As Integer Implements IMessageFilter.RetryRejectedCall
        Return 1000 'повтор через секунду
    End Function

    ''' <summary>
    ''' Returning 1, PENDINGMSG_WAITNOPROCESS, keeps waiting on the outgoing call without
    ''' dispatching the window message that arrived in the meantime.
    ''' </summary>
    Public Function MessagePending(ByVal hTaskCallee As IntPtr, ByVal dwTickCount As Integer, ByVal dwPendingType As Integer) As Integer Implements IMessageFilter.MessagePending
        Return 1
    End Function

    Public Sub New()
        'Регистрация фильтра сообщений
        'для получения сообщений отказа от входящих вызовов
        ' Этот вызов является обязательным для конструктора.
        Me.InitializeComponent()
        Dim MF As IMessageFilter = Nothing
        ' Under Mono there is no OLE (ole32.dll), so there is no filter to register.
        Try
            ' Makes this form the COM message filter for the current thread, which only takes
            ' effect in a single-threaded apartment. MF receives the previously registered filter.
            ' A failure is ignored so the form still opens.
            CoRegisterMessageFilter(Me, MF)
        Catch ex As Exception
        End Try
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().

    End Sub
    ''' <summary>
    ''' LParam points to a WINDOWPOS. After two pointer-sized handles come x, y, cx and cy as 32-bit
    ''' integers, laid out like Rectangle's X, Y, Width and Height. The struct is therefore read as
    ''' a Rectangle at offset 2 × IntPtr.Size, and writing x there or y 4 bytes later moves the
    ''' window before Windows places it.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'No tray overlap
        If (m.Msg = 70) And OKNO = 1 Then
            '70 - WM_WINDOWPOSCHANGING message
            Dim pos As Rectangle = CType(Marshal.PtrToStructure(New IntPtr(m.LParam.ToInt64() + IntPtr.Size * 2), GetType(Rectangle)), Rectangle)
            ' WorkingArea leaves out taskbars and docked bars, and FromRectangle picks the screen
            ' that holds most of the new position, so the snapping follows the window across
            ' monitors.
            Dim TargetWindow = Screen.FromRectangle(pos).WorkingArea
            ' Each edge snaps when it comes within DISTANCE of the working-area edge or goes past
            ' it. Example: a window 800 wide whose right edge lands near a working area ending at
            ' 1920 gets x = 1920 − 800 = 1120. When both the left and right tests apply, the later
            ' right-edge write wins.
            If pos.X <= TargetWindow.Left + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, TargetWindow.Left)
            End If
            If pos.X + pos.Width >= TargetWindow.Right - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, TargetWindow.Right - pos.Width)
            End If
            ' y sits 4 bytes after x in WINDOWPOS; the top and bottom tests work like the left and
            ' right ones.
            If pos.Y <= TargetWindow.Top + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, TargetWindow.Top)
            End If
            If pos.Y + pos.Height >= TargetWindow.Bottom - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, TargetWindow.Bottom - pos.Height)
            End If
        End If
        ' The base handler runs in every case and sees the adjusted WINDOWPOS.
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Returns the trimmed SerialNumber of the last Win32_BaseBoard object WMI reports, or an empty
    ''' string when there is none. Exceptions reach the caller; ZASHITA catches them and keeps an
    ''' empty ID.
    ''' </summary>
    Public Function GetMotherBoardID() As String
        Dim mbInfo As String = String.Empty
        Dim ves As New System.Management.SelectQuery("Win32_BaseBoard")
        Dim MOS As New System.Management.ManagementObjectSearcher(ves)
        Dim MOC As System.Management.ManagementObjectCollection = MOS.Get()

        Dim MO As System.Management.ManagementObject
        For Each MO In MOC
            mbInfo = MO("SerialNumber").ToString()
        Next
        mbInfo = Trim(mbInfo)
        Return mbInfo
    End Function
    ''' <summary>
    ''' Returns the trimmed ProcessorId of the last Win32_Processor object, so on a machine with
    ''' several processors the last one listed decides; it is empty when WMI lists none.
    ''' </summary>
    Public Function GetProcessorID() As String
        Dim uuid As String = String.Empty
        Dim ves As New System.Management.SelectQuery("Win32_processor")
        Dim MOS As New System.Management.ManagementObjectSearcher(ves)
        Dim MOC As System.Management.ManagementObjectCollection = MOS.Get()

        Dim MO As System.Management.ManagementObject
        For Each MO In MOC
            uuid = MO("processorId").ToString()

        Next
        uuid = Trim(uuid)
        Return uuid
    End Function
    ' Как должен выглядеть файл ключа?
    ' Хорошо бы сделать так:
    '------------------------
    ' Серийный номер
    ' Лицензионный ключ
    ' Тип ключа (пробный или полный)
    ' Дата окончания пробного периода (или для полной версии - 01.01.9999)
    ' CRC - для контроля первых 4-х строк
    '------------------------

    ' Процедура разкодирует файл лицензии и возвращает его содержимое
    Private Sub DecryptKeyFile(ByRef rezalt1 As String, ByRef rezalt2 As String, ByRef rezalt3 As String, ByRef rezalt4 As String, ByRef rezalt5 As String)
        ' Results are appended to the ByRef strings, not assigned, so callers must pass them
        ' empty. In ZASHITA's use they are the PC key, processor ID, end date, demo marker and
        ' board serial. A failure before decoding starts is swallowed and leaves all five as they
        ' came in.
        Dim fs As FileStream
        Dim sr As StreamReader
        Dim cs As CryptoStream
        Dim encryptor As ICryptoTransform

        Try
            Dim plainText As String = ""
            ' Каждый пользователь криптографических методов должен использовать свой собственный ключ 
            ' Для этой цели десь в примере ключ простейший, содержит 32 байта, 31 из них по 255
            Dim key(31) As Byte
            Dim vi As Byte()
            Dim i As Integer
            For i = 0 To 30
                key(i) = 255
            Next
            ' A 32-byte key selects 256-bit Rijndael. The IV is not fixed: it is read from the
            ' first bytes of the file, so the file holds the IV followed by ciphertext, decrypted
            ' with whatever Mode and Padding the shared instance has.
            Rijndael.Key = key
            ' Открываем на чтение файл с ключом лицензии
            fs = New FileStream(Application.StartupPath & "\Ключ ZENTATIX проект.bin", FileMode.Open)
            ' определяем размер вектора инициализации в файле ключа
            ReDim vi(Rijndael.IV.Length - 1)
            ' Считываем вектор инициализации
            fs.Read(vi, 0, vi.Length)
            ' И устанавливаем его
            Rijndael.IV = vi
            ' Теперь создаем расшифровщик
            encryptor = Rijndael.CreateDecryptor()
            ' И открываем на чтение крипто-поток для расшифровки
            cs = New CryptoStream(fs, encryptor, CryptoStreamMode.Read)
            ' Используем обычное задание на чтение потока для чтения из потока
            sr = New StreamReader(cs)
            ' Считываем все содержимое потока с файла ключа, считая его текстом

            plainText = sr.ReadToEnd

            ' Closing the reader also closes the crypto stream and the file stream beneath it.
            sr.Close()
            Try
                ' Spaces are stripped, then the text is split on the letter А into fields. Fewer
                ' than five pieces throw at the missing index, and the Catch then leaves every
                ' output empty. Pieces after the fifth are ignored.
                Dim massiv() As String = plainText.Replace(" ", "").Split("А")
                Dim massivdop1 As String = massiv(0)
                Dim massivdop2 As String = massiv(1)
                Dim massivdop3 As String = massiv(2)
                Dim massivdop4 As String = massiv(3)
                Dim massivdop5 As String = massiv(4)
                ' xx counts characters across all five fields and is never reset, so a character's
                ' shift depends on its position in the whole decoded text. Example: after a
                ' 12-character first field, the second field starts at xx = 12.
                Dim xx As Integer = 0
                For h = 0 To massivdop1.Length - 1
                    Dim vremmas As String = ""
                    Dim nom As Integer = 0
                    Dim FLAGNOM As Integer = -1
                    ' MasNN covers positions 0 to 50; every later position uses a fixed shift of
                    ' 21.
                    If xx > 50 Then
                        nom = 21
                    Else
                        nom = MasNN(xx)
                    End If
                    ' Positions 0 to 21 shift backward, with FLAGNOM −1; later positions shift
                    ' forward, with +1.
                    If xx > 21 Then
                        FLAGNOM = 1
                    End If
                    Try


                        Dim nom1 As Integer = 0
                        Dim flagspiska As Integer = 0
                        Dim spiska As Integer = 0
                        ' Finds the character's index in MasGOT(0..39), comparing uppercased.
                        Do
                            If massivdop1.Substring(h, 1).ToUpper = MasGOT(spiska) Then
                                nom1 = spiska
                                flagspiska = 1
                                Exit Do
                            End If
                            spiska = spiska + 1
                        Loop Until spiska > 39
                        If flagspiska = 0 Then nom1 = 21 'если нет в множестве, то и присваиваем число 21 (в массиве множестве) это знак вопроса
                        ' Applies the signed shift, then wraps into 0..39 by steps of 40. Example:
                        ' index 5 at xx = 3, if MasNN(3) is 7, gives 5 − 7 = −2, wrapped to 38.
                        ' Index 35 at xx = 30, if MasNN(30) is 9, gives 44, wrapped to 4. Index 30
                        ' at xx = 60 gives 30 + 21 = 51, wrapped to 11.
                        nom1 = nom1 + (nom) * (FLAGNOM)
                        Do While nom1 > 39

                            nom1 = nom1 - 40
                        Loop
                        Do While nom1 < 0

                            nom1 = nom1 + 40
                        Loop

                        vremmas = MasGOT(nom1)
                    Catch ex As Exception

                    End Try
                    ' If the step threw, vremmas is still empty, so that character is dropped from
                    ' the result rather than replaced.
                    rezalt1 = rezalt1 + vremmas
                    xx = xx + 1
                Next
                ' polz keeps a copy of the decoded first field for the rest of the form.
                polz = rezalt1
                'проверяем и расшифровываем поля 2
                For h = 0 To massivdop2.Length - 1
                    Dim vremmas As String = ""
                    Dim nom As Integer = 0
                    Dim FLAGNOM As Integer = -1
                    If xx > 50 Then
                        nom = 21
                    Else
                        nom = MasNN(xx)
                    End If
                    If xx > 21 Then
                        FLAGNOM = 1
                    End If
                    Try

                        Dim nom1 As Integer = 0
                        Dim flagspiska As Integer = 0
                        Dim spiska As Integer = 0
                        Do
                            If massivdop2.Substring(h, 1).ToUpper = MasGOT(spiska) Then
                                nom1 = spiska
                                flagspiska = 1
                                Exit Do
                            End If
                            spiska = spiska + 1
                        Loop Until spiska > 39
                        If flagspiska = 0 Then nom1 = 21 'если нет в множестве, то и присваиваем число 21 (в массиве множестве) это знак вопроса
                        nom1 = nom1 + (nom) * (FLAGNOM)
                        Do While nom1 > 39

                            nom1 = nom1 - 40
                        Loop
                        Do While nom1 < 0

                            nom1 = nom1 + 40
                        Loop

                        vremmas = MasGOT(nom1)
                    Catch ex As Exception

                    End Try
                    rezalt2 = rezalt2 + vremmas
                    xx = xx + 1
                Next
                ' Fields 3 to 5 are decoded in the same way, continuing the shared position count
                ' xx, so their shifts depend on the lengths of the fields before them.
                For h = 0 To massivdop3.Length - 1
                    Dim vremmas As String = ""
                    Dim nom As Integer = 0
                    Dim FLAGNOM As Integer = -1
                    If xx > 50 Then
                        nom = 21
                    Else
                        nom = MasNN(xx)
                    End If
                    If xx > 21 Then
                        FLAGNOM = 1
                    End If
                    Try

                        Dim nom1 As Integer = 0
                        Dim flagspiska As Integer = 0
                        Dim spiska As Integer = 0
                        Do
                            If massivdop3.Substring(h, 1).ToUpper = MasGOT(spiska) Then
                                nom1 = spiska
                                flagspiska = 1
                                Exit Do
                            End If
                            spiska = spiska + 1
                        Loop Until spiska > 39
                        If flagspiska = 0 Then nom1 = 21 'если нет в множестве, то и присваиваем число 21 (в массиве множестве) это знак вопроса
                        nom1 = nom1 + (nom) * (FLAGNOM)
                        Do While nom1 > 39

                            nom1 = nom1 - 40
                        Loop
                        Do While nom1 < 0

                            nom1 = nom1 + 40
                        Loop

                        vremmas = MasGOT(nom1)
                    Catch ex As Exception

                    End Try
                    rezalt3 = rezalt3 + vremmas
                    xx = xx + 1
                Next
                For h = 0 To massivdop4.Length - 1
                    Dim vremmas As String = ""
                    Dim nom As Integer = 0
                    Dim FLAGNOM As Integer = -1
                    If xx > 50 Then
                        nom = 21
                    Else
                        nom = MasNN(xx)
                    End If
                    If xx > 21 Then
                        FLAGNOM = 1
                    End If
                    Try

                        Dim nom1 As Integer = 0
                        Dim flagspiska As Integer = 0
                        Dim spiska As Integer = 0
                        Do
                            If massivdop4.Substring(h, 1).ToUpper = MasGOT(spiska) Then
                                nom1 = spiska
                                flagspiska = 1
                                Exit Do
                            End If
                            spiska = spiska + 1
                        Loop Until spiska > 39
                        If flagspiska = 0 Then nom1 = 21 'если нет в множестве, то и присваиваем число 21 (в массиве множестве) это знак вопроса
                        nom1 = nom1 + (nom) * (FLAGNOM)
                        Do While nom1 > 39

                            nom1 = nom1 - 40
                        Loop
                        Do While nom1 < 0

                            nom1 = nom1 + 40
                        Loop

                        vremmas = MasGOT(nom1)

                    Catch ex As Exception

                    End Try
                    rezalt4 = rezalt4 + vremmas
                    xx = xx + 1
                Next
                ' The fifth field, the board serial in ZASHITA's use, is often past position 50,
                ' where the shift is a fixed forward 21.
                For h = 0 To massivdop5.Length - 1
                    Dim vremmas As String = ""
                    Dim nom As Integer = 0
                    Dim FLAGNOM As Integer = -1
                    If xx > 50 Then
                        nom = 21
                    Else
                        nom = MasNN(xx)
                    End If
                    If xx > 21 Then
                        FLAGNOM = 1
                    End If
                    Try

                        Dim nom1 As Integer = 0
                        Dim flagspiska As Integer = 0
                        Dim spiska As Integer = 0
                        Do
                            If massivdop5.Substring(h, 1).ToUpper = MasGOT(spiska) Then
                                nom1 = spiska
                                flagspiska = 1
                                Exit Do
                            End If
                            spiska = spiska + 1
                        Loop Until spiska > 39
                        If flagspiska = 0 Then nom1 = 21 'если нет в множестве, то и присваиваем число 21 (в массиве множестве) это знак вопроса
                        nom1 = nom1 + (nom) * (FLAGNOM)
                        Do While nom1 > 39

                            nom1 = nom1 - 40
                        Loop
                        Do While nom1 < 0

                            nom1 = nom1 + 40
                        Loop
                        vremmas = MasGOT(nom1)

                    Catch ex As Exception

                    End Try
                    rezalt5 = rezalt5 + vremmas
                    ' xx is a local, so every call starts again from position 0.
                    xx = xx + 1
                Next


            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try
    End Sub
End Class

' Fills two parallel lookup tables in the form's shared state, code symbols and position numbers,
' indexed by the row numbers of the table inside PEREMEN, and separately reads the current time
' from an NTP server. GetNetworkTime sends a 48-byte request whose first byte 27 (0x1B) marks an
' NTP version 3 client query to the first resolved address on UDP port 123, waiting up to 3000 ms
' for the reply. It decodes bytes 40-47 as a big-endian transmit timestamp: seconds times 1000
' plus the fraction times 1000/2^32 (fraction 2^31 gives 500 ms), added to 1 January 1900. Network
' errors reach the caller uncaught.
Imports Microsoft
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports itextsharp.text.pdf
Imports DocumentFormat.OpenXml
Imports DocumentFormat
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Data.SqlServerCe
Imports System.Net.Mail
Imports System.Data.SQLite
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Net

Partial Public Class Первоначальная
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region "Переменные"


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '------------------------------------------------------------
    '                     ОСНОВНЫЕ ПЕРЕМЕННЫЕ
    '------------------------------------------------------------
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    '1) -------- РАБОТА С ПРОГ-ММОЙ


    'максимальное расстояние между точкой и линией, при кот точка включается в перечень точек этой линии


    'расстояние от точки r0 до ребра r1----r2 


    'Для генерации кода почтового отправления
    '---Общие переменные

    '---Таблица с кодами почтовых отправлений
    'Массив символов кода
    'Массив номеров позиций символов кода

#End Region

#Region "БЫСТРАЯ НАВИГАЦИЯ ПО СТРАНИЦАМ"
#End Region

#Region "Инициализация всех основных переменных"


    ''' <summary>
    ''' Инициализация всех переменных, необходимых для 
    ''' генерации кода почтового отправления
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PEREMEN()

        ' The symbol table is filled in its own Try whose Catch discards any exception, so a
        ' failure here, such as an index beyond the array's length, stops the remaining symbol
        ' assignments but not the position block below. Anything reading these fields sees the
        ' values only after PEREMEN has run.
        Try


            '>>Таблица с кодами почтовых отправлений

            'Номер             Символ кода             Номер позиции
            '0                  I                      15
            '1                  S                      26
            ' 2                 X                      22
            ' 3                 7                      6
            ' 4                 /                      22
            ' 5                 M                      24
            ' 6                 3                      9
            ' 7                 9                      32
            ' 8                 J                      16
            ' 9                 A                      31
            '10                 B                      1
            '11                 U                      23
            '12                 4                      40
            '13                 Z                      5
            '14                 E                      33
            '15                 G                      17
            '16                 ,                      29
            '17                 P                      3
            '18                 C                      41
            '19                 0                      12
            '20                 -                      36
            '21                 R                      43
            '22                 W                      13
            '23                 L                      42
            '24                 D                      14
            '25                 2                      37
            '26                 V                      20
            '27                 Y                      38
            '28                 K                      51
            '29                 F                      7
            '30                 5                      21
            '31                 O                      44
            '32                 1                      10
            '33                 Q                      45
            '34                 H                      35
            '35                 N                      2
            '36                 8                      25
            '37                 .                      34
            '38                 T                      11
            '39                 6                      27
            '40                 пустой символ          46
            '41                                        4
            '42                                        30
            '43                                        47 
            '44                                        18
            '45                                        48 
            '46                                        49
            '47                                        19
            '48                                        50 
            '49                                        39
            '50                                        8

            '>>Символы
            MasGOT(0) = "I"
            ' Row n of the table above maps to MasGOT(n) and MasNN(n); for example row 1 pairs
            ' symbol "S" with position 26, and row 10 below pairs "B" with position 1.
            MasGOT(1) = "S"
            MasGOT(2) = "X"
            MasGOT(3) = "7"
            MasGOT(4) = "/"
            MasGOT(5) = "M"
            MasGOT(6) = "3"
            MasGOT(7) = "9"
            MasGOT(8) = "J"
            MasGOT(9) = "A"
            MasGOT(10) = "B"
            MasGOT(11) = "U"
            MasGOT(12) = "4"
            MasGOT(13) = "Z"
            MasGOT(14) = "E"
            MasGOT(15) = "G"
            MasGOT(16) = ","
            MasGOT(17) = "P"
            ' Row 18 pairs "C" with position 41, as MasNN(18) sets further down, so both arrays
            ' must keep the same row order.
            MasGOT(18) = "C"
            MasGOT(19) = "0"
            MasGOT(20) = "-"
            MasGOT(21) = "R"
            MasGOT(22) = "W"
            MasGOT(23) = "L"
            MasGOT(24) = "D"
            MasGOT(25) = "2"
            MasGOT(26) = "V"
            MasGOT(27) = "Y"
            ' Row 28 holds "K", whose position 51 is the largest value stored in MasNN.
            MasGOT(28) = "K"
            MasGOT(29) = "F"
            MasGOT(30) = "5"
            MasGOT(31) = "O"
            MasGOT(32) = "1"
            MasGOT(33) = "Q"
            MasGOT(34) = "H"
            MasGOT(35) = "N"
            MasGOT(36) = "8"
            MasGOT(37) = "."
            MasGOT(38) = "T"
            MasGOT(39) = "6"
            ' Row 40 is the last symbol entry, so MasGOT is set for rows 0 to 40, forty-one
            ' entries. MasNN below runs to row 50, so rows 41 to 50 get a position number but no
            ' symbol in this method.
            MasGOT(40) = ""

        Catch ex As Exception

        End Try

        ' The positions are set in a separate Try, so a failure in the symbol block above does not
        ' stop them from being filled; its empty Catch likewise hides any error raised here.
        Try

            '>>Номера позиций
            MasNN(0) = 15
            ' Each value is the position for the row with the same index in MasGOT; the stored
            ' values run from 1 (row 10) to 51 (row 28).
            MasNN(1) = 26
            MasNN(2) = 22
            MasNN(3) = 6
            MasNN(4) = 22
            MasNN(5) = 24
            MasNN(6) = 9
            MasNN(7) = 32
            MasNN(8) = 16
            MasNN(9) = 31
            MasNN(10) = 1
            MasNN(11) = 23
            MasNN(12) = 40
            MasNN(13) = 5
            MasNN(14) = 33
            MasNN(15) = 17
            MasNN(16) = 29
            MasNN(17) = 3
            MasNN(18) = 41
            ' Row 19 belongs to the symbol "0", which MasGOT stores as a one-character string, so
            ' it is a character of the code and not the number zero; its position is 12.
            MasNN(19) = 12
            MasNN(20) = 36
            MasNN(21) = 43
            MasNN(22) = 13
            MasNN(23) = 42
            MasNN(24) = 14
            MasNN(25) = 37
            MasNN(26) = 20
            MasNN(27) = 38
            MasNN(28) = 51
            MasNN(29) = 7
            MasNN(30) = 21
            MasNN(31) = 44
            MasNN(32) = 10
            MasNN(33) = 45
            MasNN(34) = 35
            MasNN(35) = 2
            MasNN(36) = 25
            MasNN(37) = 34
            MasNN(38) = 11
            MasNN(39) = 27
            ' Row 40 pairs with the empty symbol entry in MasGOT and holds position 46.
            MasNN(40) = 46
            ' From here to row 50 the values have no matching MasGOT entry assigned in this
            ' method, so code using a row in this range cannot rely on a symbol from PEREMEN.
            MasNN(41) = 4
            MasNN(42) = 30
            MasNN(43) = 47
            MasNN(44) = 18
            MasNN(45) = 48
            MasNN(46) = 49
            MasNN(47) = 19
            MasNN(48) = 50
            MasNN(49) = 39
            ' Row 50 is the last position set; the table comment lists the same 51 rows in the
            ' same order, so a change to a value here should be matched there and in MasGOT where
            ' the row has a symbol.
            MasNN(50) = 8

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "ВЕЛИКИЙ КОД ГЕНЕРАЦИИ КОД ШПИ ДЛЯ ПОЧТОВОГО ОТПРАВЛЕНИЯ"

#Region "ОБЩИЙ КОД"

    'Код получения интернет времени.
    Public Function GetNetworkTime() As DateTime

        ' Только необходимый код.
        ' 1млс = 10 000 НеПи.

        ' Размер пакета.
        Dim NTPData() As Byte = New Byte(47) {}

        ' Заголовок запроса.
        NTPData(0) = 27

        ' Адреса сервера.
        Dim IPs() As Net.IPAddress = Net.Dns.GetHostEntry("pool.ntp.org").AddressList

        ' Сервер и порт.
        Dim EndPoint As New Net.IPEndPoint(IPs(0), 123)

        ' Соккеты.
        Dim Sock As New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Dgram, Net.Sockets.ProtocolType.Udp)

        ' Установка.
        Sock.Connect(EndPoint)

        ' Тайм-аут.
        Sock.ReceiveTimeout = 3000

        ' Отправка.
        Sock.Send(NTPData)

        ' Получение.
        Sock.Receive(NTPData)

        ' Закрытие.
        Sock.Close()

        ' Секунды: байты 40-43.
        Dim Seconds As ULong = CType(CType(CType(NTPData(40), ULong) << 24 Or CType(NTPData(41), ULong) << 16 Or CType(NTPData(42), ULong) << 8 Or NTPData(43), Long), ULong)

        ' Доли секунды: байты 44-47.
        Dim Fractions As ULong = CType(CType(CType(NTPData(44), ULong) << 24 Or CType(NTPData(45), ULong) << 16 Or CType(NTPData(46), ULong) << 8 Or NTPData(47), Long), ULong)

        ' Получение полной части: * NTP = миллисекунд.
        Dim milliseconds As Int64 = CType((Seconds * 1000 + (Fractions * 1000) / &H100000000L), Int64)

        ' Возвращает время.
        Return (New DateTime(1900, 1, 1)).AddMilliseconds(CType(milliseconds, Double))

    End Function


#End Region

#End Region

End Class

' Reads an encrypted request file from the База folder beside the executable, decrypts it and
' returns through the ByRef parameter the text before the first Cyrillic "А". If that file is
' missing, it searches every folder under the startup folder's parent for a name ending in
' Запрос.bin, copies the first match in and decrypts it the same way. The file's leading bytes
' hold the IV and the rest is ciphertext. After each read the file is marked Hidden.
Imports System.Security.Cryptography
Imports AxAcroPDFLib
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports System.IO.File
Imports System.Net.Dns
Imports System.Net.Mail
Imports Newtonsoft.Json.Linq
Imports System.Security.Principal
Imports System.Security.Permissions
Imports System.Management
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Partial Public Class Первоначальная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rezalt is overwritten only on success; with no file found, or on any exception, it keeps the
    ''' caller's value.
    ''' </summary>
    Private Sub DecryptKod(ByRef rezalt As String)
        Try
            Dim ras = ""
            Dim clave(31) As Byte
            For i = 0 To 30
                clave(i) = 255
            Next
            ' The same fixed key is set on every call, so only files written with this key can be
            ' read.
            Rijndael.Key = clave
            If System.IO.File.Exists(Application.StartupPath & "\База\Запрос.bin") Then
                ' This open defaults to read-write access, which would fail on a read-only file,
                ' so the attributes are reset first.
                IO.File.SetAttributes(Application.StartupPath & "\База\Запрос.bin", IO.FileAttributes.Normal)
                Dim ArchivoEntrada = New System.IO.FileStream(Application.StartupPath & "\База\Запрос.bin", IO.FileMode.Open)

                ' The IV size comes from the Rijndael object's current IV; reading it advances the
                ' stream, so decryption starts after it.
                Dim Iv(Rijndael.IV.Length - 1) As Byte
                ArchivoEntrada.Read(Iv, 0, Iv.Length)
                Rijndael.IV = Iv

                Dim Desencriptor As ICryptoTransform = Rijndael.CreateDecryptor

                Dim DesencriptarCorriente As New System.IO.StreamReader(New CryptoStream(ArchivoEntrada, Desencriptor, CryptoStreamMode.Read))

                ras = DesencriptarCorriente.ReadToEnd()

                DesencriptarCorriente.Close()
                ' Spaces are stripped, then only the text before the first Cyrillic "А" is kept,
                ' e.g. "12 34А56" becomes "1234"; with no "А" the whole text is kept.
                Dim wdf = ras.Replace(" ", "").Split("А"c)
                rezalt = wdf(0)
                IO.File.SetAttributes(Application.StartupPath & "\База\Запрос.bin", IO.FileAttributes.Hidden)
            Else
                Try
                    Dim qaz = (System.IO.Directory.GetParent(Application.StartupPath)).FullName
                    Dim wsx = System.IO.Directory.GetFiles(qaz, "*Запрос.bin",
                                                                            System.IO.SearchOption.AllDirectories)
                    If wsx.Length > 0 Then
                        ' The first match is taken and overwrites any existing copy.
                        My.Computer.FileSystem.CopyFile(wsx(0), Application.StartupPath & "\База\Запрос.bin", True)
                        If System.IO.File.Exists(Application.StartupPath & "\База\Запрос.bin") Then
                            IO.File.SetAttributes(Application.StartupPath & "\База\Запрос.bin", IO.FileAttributes.Normal)
                            Dim ArchivoEntrada = New System.IO.FileStream(Application.StartupPath & "\База\Запрос.bin", IO.FileMode.Open)

                            Dim Iv(Rijndael.IV.Length - 1) As Byte
                            ArchivoEntrada.Read(Iv, 0, Iv.Length)
                            Rijndael.IV = Iv

                            Dim Desencriptor As ICryptoTransform = Rijndael.CreateDecryptor

                            Dim DesencriptarCorriente As New System.IO.StreamReader(New CryptoStream(ArchivoEntrada, Desencriptor, CryptoStreamMode.Read))

                            ras = DesencriptarCorriente.ReadToEnd()

                            DesencriptarCorriente.Close()
                            Dim wdf = ras.Replace(" ", "").Split("А"c)
                            rezalt = wdf(0)
                            IO.File.SetAttributes(Application.StartupPath & "\База\Запрос.bin", IO.FileAttributes.Hidden)
                        End If
                    Else

                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

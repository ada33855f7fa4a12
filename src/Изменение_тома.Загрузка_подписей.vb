' On load, the form gives two combo boxes and a text box their starting values, picks the
' signature folder, and adds the names of JPEG entries in that folder to ComboBox2. The folder
' comes from Первоначальная.PODPISI, and the Подписи folder under the startup path is used when
' that value is "0" or names a missing directory. Each of the three steps has its own Try with an
' empty Catch, so a failure in one step is silently skipped.
Partial Public Class Изменение_тома
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Set on load to the folder whose entries are listed below.
    ''' </summary>
    Public Podpisi As String
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ComboBox1.SelectedIndex = 0
            ComboBox2.SelectedIndex = 0
            ' Gives a two-digit month, a dot, then the last two digits of the year.
            TextBox3.Text = Format(Now, "MM.yy")
        Catch
        End Try
        Try
            If Первоначальная.PODPISI = "0" Then
                Podpisi = Application.StartupPath + "\Подписи"
            Else
                If IO.Directory.Exists(Первоначальная.PODPISI) Then
                    Podpisi = Первоначальная.PODPISI
                Else
                    Podpisi = Application.StartupPath + "\Подписи"
                End If
            End If
        Catch
        End Try
        Try
            Dim kolichestvo_papok_jpg As Integer = 0
            Dim imaya_papki_jpg As String = ""
            Dim spisok_papok_jpg As String() = System.IO.Directory.GetFileSystemEntries(Podpisi)
            kolichestvo_papok_jpg = spisok_papok_jpg.GetLength(0)
            For sdfdf As Integer = 0 To kolichestvo_papok_jpg - 1
                ' The test runs on the whole lowercased path, so an entry such as "Ivanov.JPG"
                ' matches and is shown in the list as "Ivanov".
                If spisok_papok_jpg(sdfdf).ToLower.Contains("jpg") Or spisok_papok_jpg(sdfdf).ToLower.Contains("jpeg") Then
                    Dim jpg_imya_papki_jpg As String = System.IO.Path.GetFileNameWithoutExtension(spisok_papok_jpg(sdfdf))
                    ComboBox2.Items.Add(jpg_imya_papki_jpg)
                End If
            Next
        Catch
        End Try
    End Sub

End Class

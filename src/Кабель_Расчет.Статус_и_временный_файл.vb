' Shows a status dialog modally and writes a byte buffer to a new temporary file, returning its
' path.
Imports System.IO
Imports System.Data.SqlServerCe

Partial Public Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    Private Sub startForm()

        Dim f As New fStatus
        ' ShowDialog blocks until the status form closes, and a modal form isn't disposed on
        ' close, hence the explicit Dispose.
        f.ShowDialog()
        f.Dispose()

    End Sub
    ''' <summary>
    ''' Сохранение данных ресурса во временный файл
    ''' </summary>
    Public Function SaveResToTemp(ByVal buff As Byte()) As String
        ' GetTempFileName already creates an empty, uniquely named file; FileMode.Create then
        ' overwrites it.
        Dim tFile As String = System.IO.Path.GetTempFileName()

        Using f As New System.IO.FileStream(tFile, IO.FileMode.Create)
            f.Write(buff, 0, buff.Length)
            f.Close()

            ' The stream is disposed before returning, but the file is never deleted here, so
            ' whoever gets the path owns it.
            Return tFile
        End Using

    End Function

End Class

Imports System.IO
Imports System.Data.SQLite
Imports ZENTATIX.Database1DataSet1TableAdapters

Public Class DataSetTests

    ' Form1's Load fills every table of Database1DataSet1 from the shipped Database1.sdf; the typed
    ' columns are the file's columns in the file's order.
    <Fact>
    Public Sub Form1LoadFillsTheDataSetFromDatabase1Sdf()
        Dim f = ZENTATIX.My.MyProject.Forms.Form1
        f.Show()
        f.Hide()
        Using cn As New SQLiteConnection("Data Source=" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database1.sdf"))
            cn.Open()
            For Each t As DataTable In f.Database1DataSet1.Tables
                Dim d As New DataTable()
                Using da As New SQLiteDataAdapter("SELECT * FROM [" & t.TableName & "]", cn)
                    da.Fill(d)
                End Using
                Assert.Equal(d.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName), t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
                Assert.Equal(d.Rows.Count, t.Rows.Count)
            Next
        End Using
        Assert.Equal(8, f.Database1DataSet1.Tables.Count)
    End Sub

    ' A row added, then edited, is written by Update and comes back on a new Fill (on a copy of the file).
    <Fact>
    Public Sub EditedRowIsSavedAndReadBack()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database1.sdf"), Path.Combine(dir, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Try
            Dim ds As New ZENTATIX.Database1DataSet1(), a As New КаталогTableAdapter()
            a.Fill(ds.Каталог)
            Dim r = ds.Каталог.NewRow()
            r(0) = 7 : r(1) = "СИП-2 3х50" : r(4) = "0,5"
            ds.Каталог.Rows.Add(r)
            a.Update(ds.Каталог)
            ds.Каталог(0)(4) = "0,75"
            a.Update(ds.Каталог)
            Dim ds2 As New ZENTATIX.Database1DataSet1()
            a.Fill(ds2.Каталог)
            Assert.Equal(1, ds2.Каталог.Count)
            Assert.Equal("СИП-2 3х50", ds2.Каталог(0)(1))
            Assert.Equal("0,75", ds2.Каталог(0)(4))
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class

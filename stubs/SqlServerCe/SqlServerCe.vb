' Small replacement of SQL Server Compact (System.Data.SqlServerCe) handing on to SQLite:
' "Data Source = x.sdf" opens x.sdf as a SQLite database. Only the members the program calls.
Imports System.Data.SQLite

Namespace System.Data.SqlServerCe

    Public Class SqlCeConnection
        Implements IDisposable
        Friend ReadOnly Cn As SQLiteConnection

        Public Sub New(connectionString As String)
            ' SQL CE fails on a missing file; "\" in a path is the separator of the platform.
            Cn = New SQLiteConnection(connectionString.Replace("\", IO.Path.DirectorySeparatorChar) & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Cn.Open()
        End Sub

        Public Sub Close()
            Cn.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Cn.Dispose()
        End Sub
    End Class

    Public Class SqlCeCommand
    End Class

    Public Class SqlCeDataAdapter
        Friend ReadOnly Da As SQLiteDataAdapter

        Public Sub New(selectCommandText As String, selectConnection As SqlCeConnection)
            Da = New SQLiteDataAdapter(selectCommandText, selectConnection.Cn)
        End Sub

        Public Function Fill(dataSet As DataSet) As Integer
            ' Mono's DataGridView makes no column for a byte() (IList) field, so BLOB columns come as Object.
            Dim n = Da.Fill(dataSet), t = dataSet.Tables(dataSet.Tables.Count - 1), o = t.Clone()
            For Each c As DataColumn In o.Columns
                If c.DataType Is GetType(Byte()) Then c.DataType = GetType(Object)
            Next
            For Each r As DataRow In t.Rows
                o.ImportRow(r)
            Next
            dataSet.Tables.Remove(t)
            dataSet.Tables.Add(o)
            Return n
        End Function

        Public Function Fill(dataTable As DataTable) As Integer
            Return Da.Fill(dataTable)
        End Function

        Public Function Update(dataTable As DataTable) As Integer
            Return Da.Update(dataTable)
        End Function
    End Class

    ' Makes the adapter's INSERT, UPDATE and DELETE commands (with parameters) from its SELECT.
    Public Class SqlCeCommandBuilder
        Private ReadOnly Cb As SQLiteCommandBuilder

        Public Sub New(adapter As SqlCeDataAdapter)
            Cb = New SQLiteCommandBuilder(adapter.Da)
        End Sub
    End Class

End Namespace

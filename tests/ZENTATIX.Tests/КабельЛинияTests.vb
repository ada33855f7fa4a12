Imports System.IO
Imports System.Data.SQLite

' Кабель_основная on a laid line КЛ: protection zone, axis and labels of the route, catalogue, closed-crossing profile.
Public Class КабельЛинияTests
    ' The line laid from (0,0), (100,0), (100,50), refreshed and chosen in ComboBox6.
    Private Shared Function Линия(имя As String) As ZENTATIX.Кабель_основная
        Dim f = КабельTests.Проложить(имя)
        f.ToolStripButton21.PerformClick()
        КабельTests.Ждать(f)
        f.ComboBox6.SelectedItem = имя
        Return f
    End Function

    Private Shared Function НаСлое(f As ZENTATIX.Кабель_основная, слой As String) As List(Of Object)
        Dim r As New List(Of Object)
        For Each o In f.Activdoc.ModelSpace
            If o.Layer = слой Then r.Add(o)
        Next
        Return r
    End Function

    ' ToolStripMenuItem12, 13, 35: the zone 1 m either side of the route, the axis polyline and the point labels
    ' cover the route up to its end point.
    <Fact>
    Public Sub ЗонаОсьИПодписи()
        Dim f = Линия("КЛ-21")
        Answer("Yes|OK", 5)
        f.ToolStripMenuItem12.PerformClick()
        Dim z = CType(НаСлое(f, "Кабель_Охранная зона").Single().Coordinates, Double()).Select(Function(x) Math.Round(x, 6)).ToArray()
        Assert.Equal({"0 1", "99 1", "99 50", "101 50", "101 -1", "0 -1"}, Enumerable.Range(0, z.Length \ 2).Select(Function(i) z(2 * i) & " " & z(2 * i + 1)).Distinct())
        f.ToolStripMenuItem13.PerformClick()
        Dim ось = НаСлое(f, "0").Single(Function(o) o.ObjectName = "AcDbPolyline")
        Assert.Equal({0, 0, 100, 0, 100, 50}, CType(ось.Coordinates, Double()))
        f.ToolStripMenuItem35.PerformClick()
        Assert.Contains("X: " & Format(50, "0.0000") & vbCrLf & "Y: " & Format(100, "0.0000"), НаСлое(f, "Кабель_Координаты").Select(Function(o) CStr(o.TextString)))
        Assert.Equal(3, НаСлое(f, "Кабель_Координаты").Count)
        ЗакрытьОкна()
    End Sub

    ' Кабель_каталог (ToolStripMenuItem25): an item deleted from the list (column 4, «Yes») is gone from the base.
    <Fact>
    Public Sub КаталогУдаление()
        Dim f = КабельTests.Открыть("")
        Dim p = ZENTATIX.My.MyProject.Forms.Первоначальная
        Dim Сколько = Function()
                          Using cn As New SQLiteConnection(p.SQLite_DBKL), c As New SQLiteCommand("SELECT COUNT(*) FROM Каталог WHERE Поле1 = 'Плита ПЗК'", cn)
                              cn.Open()
                              Return CInt(c.ExecuteScalar())
                          End Using
                      End Function
        Using cn As New SQLiteConnection(p.SQLite_DBKL), c As New SQLiteCommand("INSERT INTO Каталог (Поле1, Поле2, Поле3, Поле9) VALUES ('Плита ПЗК', 'Плита', 'Плита', 'Завод А')", cn)
            cn.Open() : c.ExecuteNonQuery()
        End Using
        p.daКаталогКЛ.Fill(p.dsКаталогКЛ)
        f.ToolStripMenuItem25.PerformClick()
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_каталог
        Dim i = k.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(0).Value = "Плита ПЗК").Index
        Answer("Yes", 1)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k.DataGridView1, {New DataGridViewCellEventArgs(4, i)})
        Assert.Equal(0, Сколько())
        ЗакрытьОкна()
    End Sub
End Class

Partial Class Form1
    Private Const DISTANCE As Integer = 10, ALink_INTEGER As Integer = 70

    Public progIDstr As String = "AutoCAD.Application"
    ' Scale from ComboBox14 (1:100 → 10 … 1:2000 → 0.5); MASHMOZHNO is 1 while it is written from the drawing.
    Public MASHTAB As Double = 1, MASHMOZHNO As Integer
    ' The typical project's pole types: column 0 the name, 5 the turn-angle limit; rows 0, 2, 3 the main types.
    Public MassivOpor(200, 22) As String
    Public marcaOPOR As String = "", KOFzapasa As Double, DLINAPROLET(13) As Double
    Public TN As Double(), UGOL As Double, Activdoc, starBlock As Object, VIDOP1, VIDOP2, NOVIYBlock, GRUP As Integer

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Провода_УнкомтехTableAdapter.Fill(Database1DataSet1.Провода_Ункомтех)
        Стойка_ж_бTableAdapter1.Fill(Database1DataSet1._Стойка_ж_б)
        ОпораTableAdapter1.Fill(Database1DataSet1.Опора)
        ПроектTableAdapter1.Fill(Database1DataSet1.Проект)
        КаталогTableAdapter1.Fill(Database1DataSet1.Каталог)
        Каталог_для_КЛTableAdapter1.Fill(Database1DataSet1.Каталог_для_КЛ)
        ТраншеяTableAdapter1.Fill(Database1DataSet1.Траншея)
        КабельTableAdapter1.Fill(Database1DataSet1.Кабель)
    End Sub
End Class

''' <summary>
''' Cable-lighting route held for its windows (Выровнять, Редактор_опоры): the CAD document, the route polyline,
''' the pole list (DataGridView2: handle, number, type), pole types (DataGridView1), the chosen pole's rows (DataGridView3)
''' and materials (DataGridView100), numbering (prefix ToolStripTextBox2, next number 3, suffix 4, step 5).
''' </summary>
Public Class Кабельное_освещение
    Inherits System.Windows.Forms.Form

    Public AcadApp, Activdoc, POLY As Object
    Public ActName As String = ""
    Public NOMtab, IZM, masRAZMkol As Integer
    Public masRAZM(9999) As Object
    Friend WithEvents DataGridView1, DataGridView2, DataGridView3, DataGridView100 As DataGridView
    Friend WithEvents Button1 As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents ToolStripTextBox1, ToolStripTextBox2, ToolStripTextBox3, ToolStripTextBox4, ToolStripTextBox5 As ToolStripTextBox
    Friend WithEvents ToolStripComboBox1, ToolStripComboBox3, ToolStripComboBox4 As ToolStripComboBox

    Public Sub New()
        DataGridView1 = New DataGridView() With {.ColumnCount = 4, .AllowUserToAddRows = False, .Dock = DockStyle.Top}
        DataGridView2 = New DataGridView() With {.ColumnCount = 3, .AllowUserToAddRows = False, .Dock = DockStyle.Fill}
        DataGridView3 = New DataGridView() With {.ColumnCount = 3, .AllowUserToAddRows = False, .Dock = DockStyle.Bottom}
        DataGridView100 = New DataGridView() With {.ColumnCount = 13, .AllowUserToAddRows = False, .Dock = DockStyle.Bottom}
        Button1 = New Button() With {.Text = "Цвет", .Dock = DockStyle.Bottom}
        ProgressBar1 = New ProgressBar() With {.Dock = DockStyle.Bottom, .Visible = False}
        ToolStripTextBox1 = New ToolStripTextBox() With {.Text = "30"} : ToolStripTextBox2 = New ToolStripTextBox()
        ToolStripTextBox3 = New ToolStripTextBox() With {.Text = "1"} : ToolStripTextBox4 = New ToolStripTextBox()
        ToolStripTextBox5 = New ToolStripTextBox() With {.Text = "1"}
        ToolStripComboBox1 = New ToolStripComboBox() : ToolStripComboBox3 = New ToolStripComboBox()
        ToolStripComboBox4 = New ToolStripComboBox() With {.Text = "0.00"}
        Controls.AddRange(New Control() {DataGridView2, DataGridView1, DataGridView3, DataGridView100, Button1, ProgressBar1,
            New ToolStrip(ToolStripTextBox1, ToolStripComboBox1, ToolStripComboBox3, ToolStripTextBox2, ToolStripTextBox3, ToolStripTextBox4, ToolStripTextBox5, ToolStripComboBox4)})
        ClientSize = New Size(800, 600)
        Text = "Кабельное освещение"
    End Sub

    ' Loads the block definitions of the lighting template into the drawing.
    Public Sub InsertBlock1()
        InsertBlock(Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", 0)
    End Sub
    ' Inserts the drawing blockpath at the origin and deletes the reference, keeping its block definitions.
    Public Sub InsertBlock(ByVal blockpath As String, ByVal rotation As Double)
        Dim p(2) As Double
        Activdoc.ModelSpace.InsertBlock(p, blockpath, 1.0, 1.0, 1.0, rotation * Math.PI / 180).Delete()
    End Sub

    ' Pole description (Name, Id, Type, Materials, Parametres{Name, Value, MUnit}) as the XML its readers parse:
    ' <Instance><Dimensions><Property Name Value MUnit/>…</Dimensions><Materials/></Instance>.
    Public Function GetXmlStringToObject(o As Object) As String
        Dim d As New XElement("Dimensions")
        For Each p In CType(o.Parametres, Object())
            d.Add(New XElement("Property", New XAttribute("Name", p.Name & ""), New XAttribute("Value", p.Value & ""), New XAttribute("MUnit", p.MUnit & "")))
        Next
        Dim m As New XElement("Materials")
        For Each x In CType(o.Materials, Object())
            m.Add(New XElement("Material", x & ""))
        Next
        Return New XElement("Instance", New XAttribute("Name", o.Name & ""), New XAttribute("Id", o.Id & ""), New XAttribute("Type", o.Type & ""), d, m).ToString()
    End Function
End Class

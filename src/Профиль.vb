''' <summary>
''' The ГНБ profile window: it holds the profile drawing (Activdoc10, its name in ToolStripLabel5),
''' the drawing being checked for clearances (Activdoc37), the picked ГНБ block (BLOCgnb,
''' BLOCgnbperem = 1) and the profile data its callers fill.
''' </summary>
Public Class Профиль
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl3 As TabControl
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents ComboBox11 As ComboBox
    Friend WithEvents ComboBox12 As ComboBox
    Friend WithEvents TextBox28 As TextBox
    Friend WithEvents TextBox29 As TextBox
    Friend WithEvents ToolStripLabel5 As ToolStripLabel
    ''' <summary>
    ''' These fields are set and read by the callers. This form never uses them itself.
    ''' </summary>
    Public Activdoc37, BLOCgnb As Object
    Public BLOCgnbperem As Integer
    Private doc10 As Object

    Public Property Activdoc10 As Object
        Get
            Return doc10
        End Get
        Set(value As Object)
            ' The document is stored before the label update, so a failed Name read still keeps
            ' it.
            doc10 = value
            ' Name is read late-bound. A Nothing value or a missing member throws and is
            ' swallowed, and the label keeps its previous text.
            Try
                ToolStripLabel5.Text = value.Name
            Catch ex As Exception
            End Try
        End Set
    End Property

    Public Sub New()
        TabControl3 = New TabControl() With {.Dock = DockStyle.Fill}
        TabControl3.TabPages.Add("Профиль")
        TabControl3.TabPages.Add("Скважина")
        TabControl3.TabPages.Add("Длины")
        ' These boxes keep the default DropDown style, so the scales can be typed as free text.
        ComboBox11 = New ComboBox() With {.Location = New Point(120, 10)}
        ComboBox12 = New ComboBox() With {.Location = New Point(120, 36)}
        TextBox28 = New TextBox() With {.Location = New Point(120, 62)}
        TextBox29 = New TextBox() With {.Location = New Point(120, 88)}
        TabControl3.TabPages(0).Controls.AddRange(New Control() {New Label() With {.Text = "Масштаб гор.", .Location = New Point(8, 13), .AutoSize = True}, ComboBox11,
            New Label() With {.Text = "Масштаб верт.", .Location = New Point(8, 39), .AutoSize = True}, ComboBox12,
            New Label() With {.Text = "Шифр проекта", .Location = New Point(8, 65), .AutoSize = True}, TextBox28,
            New Label() With {.Text = "Кол. скважин", .Location = New Point(8, 91), .AutoSize = True}, TextBox29})
        ComboBox9 = New ComboBox() With {.Location = New Point(8, 10), .Width = 300}
        TabControl3.TabPages(1).Controls.Add(ComboBox9)
        ' Two unnamed columns with no new-row line. Callers fill the rows.
        DataGridView2 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False, .ColumnCount = 2, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        TabControl3.TabPages(2).Controls.Add(DataGridView2)
        ToolStripLabel5 = New ToolStripLabel()
        ' The TabControl is added before the ToolStrip. The strip therefore docks first along the
        ' top, and the Fill tab control takes the remaining area. The reverse order would put the
        ' tabs under the strip.
        Me.Controls.Add(TabControl3)
        Me.Controls.Add(New ToolStrip(ToolStripLabel5))
        Me.ClientSize = New Size(400, 300)
        Me.Text = "Профиль"
    End Sub
End Class

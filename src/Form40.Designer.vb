Partial Public Class Form40

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        ToolStrip1 = New ToolStrip()
        ToolStripProgressBar2 = New ToolStripProgressBar() With {.Visible = False}
        DataGridView1 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False}
        ContextMenuStrip1 = New ContextMenuStrip(components)
        ToolStripTextBox1 = New ToolStripTextBox()
        ToolStripMenuItem1 = New ToolStripMenuItem()
        ContextMenuStrip2 = New ContextMenuStrip(components)
        ToolStripMenuItem27 = New ToolStripMenuItem("Выбрать все")
        ToolStripMenuItem28 = New ToolStripMenuItem("Снять все")
        ToolStripMenuItem29 = New ToolStripMenuItem("Выбрать только документы")
        ToolStripMenuItem100 = New ToolStripMenuItem("Выбрать только чертежи")
        ToolStripMenuItem101 = New ToolStripMenuItem()
        ContextMenuStrip3 = New ContextMenuStrip(components)
        ToolStripTextBox2 = New ToolStripTextBox()
        ToolStripMenuItem2 = New ToolStripMenuItem()
        ToolStripButton1 = New ToolStripButton()
        ContextMenuStrip4 = New ContextMenuStrip(components)
        ToolStripTextBox3 = New ToolStripTextBox()
        ToolStripMenuItem3 = New ToolStripMenuItem()
        ToolStripButton2 = New ToolStripButton()
        ToolStripButton3 = New ToolStripButton()
        ToolStripButton4 = New ToolStripButton()
        ToolStripButton5 = New ToolStripButton()
        ToolStripSeparator3 = New ToolStripSeparator()
        ContextMenuStrip5 = New ContextMenuStrip(components)
        ToolStripMenuItem23 = New ToolStripMenuItem()
        ToolStripButton6 = New ToolStripButton()
        ToolStripSeparator5 = New ToolStripSeparator()
        ToolStripLabel2 = New ToolStripTextBox()
        ContextMenuStrip6 = New ContextMenuStrip(components)
        ToolStripMenuItem5 = New ToolStripMenuItem()
        DWGToPDFToolStripMenuItem = New ToolStripMenuItem("DWG To PDF")
        Ineo2804etToolStripMenuItem = New ToolStripMenuItem("Ineo2804et")
        KM16504etToolStripMenuItem = New ToolStripMenuItem("KM16504et")
        HP5200ToolStripMenuItem = New ToolStripMenuItem("HP5200")
        ToolStripMenuItem6 = New ToolStripMenuItem()
        DWGToPDFToolStripMenuItem1 = New ToolStripMenuItem("DWG To PDF")
        Ineo2804etToolStripMenuItem1 = New ToolStripMenuItem("Ineo2804et")
        KM16504etToolStripMenuItem1 = New ToolStripMenuItem("KM16504et")
        HP5200ToolStripMenuItem1 = New ToolStripMenuItem("HP5200")
        HPT610ToolStripMenuItem1 = New ToolStripMenuItem("HPT610")
        HPT6102ToolStripMenuItem1 = New ToolStripMenuItem("HPT6102")
        DWGToPDFToolStripMenuItem2 = New ToolStripMenuItem("DWG To PDF")
        ContextMenuStrip7 = New ContextMenuStrip(components)
        ToolStripMenuItem4 = New ToolStripMenuItem()
        ToolStripMenuItem7 = New ToolStripMenuItem()
        ContextMenuStrip8 = New ContextMenuStrip(components)
        ToolStripMenuItem8 = New ToolStripMenuItem()
        ToolStripMenuItem9 = New ToolStripMenuItem()
        ToolStripMenuItem10 = New ToolStripMenuItem()
        ToolStripMenuItem11 = New ToolStripMenuItem()
        ToolStripMenuItem12 = New ToolStripMenuItem()
        ПУСТОToolStripMenuItem = New ToolStripMenuItem("ПУСТО")
        ToolStripButton7 = New ToolStripButton("Печать")
        ContextMenuStrip9 = New ContextMenuStrip(components)
        ToolStripMenuItem13 = New ToolStripMenuItem()
        ToolStripMenuItem14 = New ToolStripMenuItem()
        ToolStripButton10 = New ToolStripButton()
        ToolStripButton11 = New ToolStripButton()
        ToolStripButton12 = New ToolStripButton()
        ToolStripButton8 = New ToolStripButton()
        ToolStripMenuItem15 = New ToolStripMenuItem()
        CHECK = New DataGridViewCheckBoxColumn() With {.Name = "CHECK", .HeaderText = ""}
        Лист = New DataGridViewTextBoxColumn() With {.Name = "Лист", .HeaderText = "Лист", .ReadOnly = True}
        Вид = New DataGridViewTextBoxColumn() With {.Name = "Вид", .HeaderText = "Вид", .ReadOnly = True}
        НазваниеЛиста = New DataGridViewTextBoxColumn() With {.Name = "НазваниеЛиста", .HeaderText = "Название листа", .ReadOnly = True}
        НомерЛиста = New DataGridViewTextBoxColumn() With {.Name = "НомерЛиста", .HeaderText = "Номер листа"}
        НомерСтраницы = New DataGridViewTextBoxColumn() With {.Name = "НомерСтраницы", .HeaderText = "Номер страницы"}
        Приложение = New DataGridViewTextBoxColumn() With {.Name = "Приложение", .HeaderText = "Приложение"}
        Шифр = New DataGridViewTextBoxColumn() With {.Name = "Шифр", .HeaderText = "Шифр"}
        Титул = New DataGridViewTextBoxColumn() With {.Name = "Титул", .HeaderText = "Титул"}
        Том = New DataGridViewTextBoxColumn() With {.Name = "Том", .HeaderText = "Том"}
        Стадия = New DataGridViewTextBoxColumn() With {.Name = "Стадия", .HeaderText = "Стадия"}
        Принтер = New DataGridViewComboBoxColumn() With {.Name = "Принтер", .HeaderText = "Принтер"}
        Подпись = New DataGridViewComboBoxColumn() With {.Name = "Подпись", .HeaderText = "Подпись"}
        Кол = New DataGridViewTextBoxColumn() With {.Name = "Кол", .HeaderText = "Кол"}
        Монохром = New DataGridViewComboBoxColumn() With {.Name = "Монохром", .HeaderText = "Монохром"}
        СтолбецПечать = New DataGridViewButtonColumn() With {.Name = "СтолбецПечать", .HeaderText = "Печать"}
        Column1 = New DataGridViewImageColumn() With {.Name = "Column1", .HeaderText = ""}
        ToolTip1 = New ToolTip(components)
        Принтер.Items.AddRange("", "DWG To PDF", "Ineo2804et", "KM16504et", "HP5200", "HPT610", "HPT6102")
        Подпись.Items.AddRange("", "С подписями", "Без подписей")
        Монохром.Items.AddRange("", "monochrome", "Нет")
        DataGridView1.Columns.AddRange(CHECK, Лист, Вид, НазваниеЛиста, НомерЛиста, НомерСтраницы, Приложение, Шифр, Титул, Том, Стадия, Принтер, Подпись, Кол, Монохром, СтолбецПечать, Column1)
        DataGridView1.ContextMenuStrip = ContextMenuStrip2
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripButton2, ToolStripButton3, ToolStripButton4, ToolStripButton5, ToolStripSeparator3, ToolStripButton6, ToolStripSeparator5, ToolStripLabel2, ToolStripButton7, ToolStripButton8, ToolStripButton10, ToolStripButton11, ToolStripButton12, ToolStripProgressBar2})
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {ToolStripTextBox1, ToolStripMenuItem1})
        ContextMenuStrip2.Items.AddRange(New ToolStripItem() {ToolStripMenuItem27, ToolStripMenuItem28, ToolStripMenuItem29, ToolStripMenuItem100, ToolStripMenuItem101})
        ContextMenuStrip3.Items.AddRange(New ToolStripItem() {ToolStripTextBox2, ToolStripMenuItem2})
        ContextMenuStrip4.Items.AddRange(New ToolStripItem() {ToolStripTextBox3, ToolStripMenuItem3})
        ContextMenuStrip5.Items.AddRange(New ToolStripItem() {ToolStripMenuItem23})
        ToolStripMenuItem5.DropDownItems.AddRange(New ToolStripItem() {DWGToPDFToolStripMenuItem, Ineo2804etToolStripMenuItem, KM16504etToolStripMenuItem, HP5200ToolStripMenuItem})
        ToolStripMenuItem6.DropDownItems.AddRange(New ToolStripItem() {DWGToPDFToolStripMenuItem1, Ineo2804etToolStripMenuItem1, KM16504etToolStripMenuItem1, HP5200ToolStripMenuItem1, HPT610ToolStripMenuItem1, HPT6102ToolStripMenuItem1})
        ContextMenuStrip6.Items.AddRange(New ToolStripItem() {ToolStripMenuItem5, ToolStripMenuItem6, DWGToPDFToolStripMenuItem2})
        ContextMenuStrip7.Items.AddRange(New ToolStripItem() {ToolStripMenuItem4, ToolStripMenuItem7})
        ContextMenuStrip8.Items.AddRange(New ToolStripItem() {ToolStripMenuItem8, ToolStripMenuItem9, ToolStripMenuItem10, ToolStripMenuItem11, ToolStripMenuItem12, ПУСТОToolStripMenuItem})
        ContextMenuStrip9.Items.AddRange(New ToolStripItem() {ToolStripMenuItem13, ToolStripMenuItem14, ToolStripMenuItem15})
        ClientSize = New Size(1100, 600)
        Controls.Add(DataGridView1)
        Controls.Add(ToolStrip1)
    End Sub
End Class

Partial Public Class Первоначальная

    'Является обязательной для конструктора форм Windows Forms
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Главная = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button100 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Главная.SuspendLayout()
        Me.SuspendLayout()
        '
        'Главная
        '
        Me.Главная.ColumnCount = 2
        Me.Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Главная.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Главная.Name = "Главная"
        Me.Главная.RowCount = 14
        Me.Главная.Controls.Add(Me.Button10, 0, 0)
        Me.Главная.Controls.Add(Me.Button7, 1, 0)
        Me.Главная.Controls.Add(Me.Button8, 0, 1)
        Me.Главная.Controls.Add(Me.Button16, 1, 1)
        Me.Главная.Controls.Add(Me.Button1, 0, 2)
        Me.Главная.Controls.Add(Me.Button2, 1, 2)
        Me.Главная.Controls.Add(Me.Button3, 0, 3)
        Me.Главная.Controls.Add(Me.Button4, 1, 3)
        Me.Главная.Controls.Add(Me.Button5, 0, 4)
        Me.Главная.Controls.Add(Me.Button6, 1, 4)
        Me.Главная.Controls.Add(Me.Button9, 0, 5)
        Me.Главная.Controls.Add(Me.Button11, 1, 5)
        Me.Главная.Controls.Add(Me.Button12, 0, 6)
        Me.Главная.Controls.Add(Me.Button13, 1, 6)
        Me.Главная.Controls.Add(Me.Button14, 0, 7)
        Me.Главная.Controls.Add(Me.Button15, 1, 7)
        Me.Главная.Controls.Add(Me.Button17, 0, 8)
        Me.Главная.Controls.Add(Me.Button18, 1, 8)
        Me.Главная.Controls.Add(Me.Button100, 0, 9)
        Me.Главная.Controls.Add(Me.Label1, 1, 9)
        Me.Главная.Controls.Add(Me.Label2, 0, 10)
        Me.Главная.Controls.Add(Me.Label3, 1, 10)
        Me.Главная.Controls.Add(Me.Label4, 0, 11)
        Me.Главная.Controls.Add(Me.Label5, 1, 11)
        Me.Главная.Controls.Add(Me.Label6, 0, 12)
        Me.Главная.Controls.Add(Me.Label7, 1, 12)
        Me.Главная.Controls.Add(Me.Label8, 0, 13)
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Name = "Button1"
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.Name = "Button2"
        Me.Button2.Text = ""
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.Name = "Button3"
        Me.Button3.Text = ""
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4.Name = "Button4"
        Me.Button4.Text = ""
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button5.Name = "Button5"
        Me.Button5.Text = ""
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button6.Name = "Button6"
        Me.Button6.Text = ""
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button7.Name = "Button7"
        Me.Button7.Text = "КЛ"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button8.Name = "Button8"
        Me.Button8.Text = "Документация"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button9.Name = "Button9"
        Me.Button9.Text = ""
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10.Name = "Button10"
        Me.Button10.Text = "ВЛ"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11.Name = "Button11"
        Me.Button11.Text = ""
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12.Name = "Button12"
        Me.Button12.Text = ""
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button13.Name = "Button13"
        Me.Button13.Text = ""
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button14.Name = "Button14"
        Me.Button14.Text = ""
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button15.Name = "Button15"
        Me.Button15.Text = ""
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button16.Name = "Button16"
        Me.Button16.Text = "Общие настройки"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button17.Name = "Button17"
        Me.Button17.Text = ""
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button18.Name = "Button18"
        Me.Button18.Text = ""
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button100
        '
        Me.Button100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button100.Name = "Button100"
        Me.Button100.Text = ""
        Me.Button100.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "ZENTATIX проект"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        Me.Label2.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        Me.Label3.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        Me.Label4.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        Me.Label5.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        Me.Label6.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        Me.Label7.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Name = "Label8"
        Me.Label8.Text = ""
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        '
        'Первоначальная
        '
        Me.ClientSize = New System.Drawing.Size(480, 520)
        Me.Controls.Add(Me.Главная)
        Me.Name = "Первоначальная"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZENTATIX проект"
        Me.Главная.ResumeLayout(False)
        Me.Главная.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class

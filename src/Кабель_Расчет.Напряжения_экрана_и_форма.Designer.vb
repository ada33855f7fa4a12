Partial Class Кабель_Расчет
    Private Sub InitializeComponentPart6()
        Me.TextBox308.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox308.Name = "TextBox308"
        Me.TextBox308.ReadOnly = True
        Me.TextBox308.Text = "0"
        Me.TableLayoutPanel51.ColumnCount = 2
        Me.TableLayoutPanel51.RowCount = 1
        Me.TableLayoutPanel51.Controls.Add(Me.TableLayoutPanel52, 0, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.TextBox301, 1, 0)
        Me.TableLayoutPanel51.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel51.Name = "TableLayoutPanel51"
        Me.TableLayoutPanel51.Size = New System.Drawing.Size(200, 60)
        Me.TableLayoutPanel52.ColumnCount = 1
        Me.TableLayoutPanel52.RowCount = 2
        Me.TableLayoutPanel52.Controls.Add(Me.Label50, 0, 0)
        Me.TableLayoutPanel52.Controls.Add(Me.Label48, 0, 1)
        Me.TableLayoutPanel52.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel52.Name = "TableLayoutPanel52"
        Me.Label50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label50.Name = "Label50"
        Me.Label50.Text = "1. (Uэкр.откр)"
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label48.Name = "Label48"
        Me.Label48.Text = "(Uэкр.откр)"
        Me.TextBox301.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox301.Name = "TextBox301"
        Me.TextBox301.ReadOnly = True
        Me.TextBox301.Text = "0"
        Me.TableLayoutPanel53.ColumnCount = 2
        Me.TableLayoutPanel53.RowCount = 1
        Me.TableLayoutPanel53.Controls.Add(Me.TableLayoutPanel54, 0, 0)
        Me.TableLayoutPanel53.Controls.Add(Me.TextBox302, 1, 0)
        Me.TableLayoutPanel53.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel53.Name = "TableLayoutPanel53"
        Me.TableLayoutPanel53.Size = New System.Drawing.Size(200, 60)
        Me.TableLayoutPanel54.ColumnCount = 1
        Me.TableLayoutPanel54.RowCount = 2
        Me.TableLayoutPanel54.Controls.Add(Me.Label47, 0, 0)
        Me.TableLayoutPanel54.Controls.Add(Me.Label46, 0, 1)
        Me.TableLayoutPanel54.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel54.Name = "TableLayoutPanel54"
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label47.Name = "Label47"
        Me.Label47.Text = "2. (Uэкр.труб)"
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label46.Name = "Label46"
        Me.Label46.Text = "(Uэкр.откр)"
        Me.TextBox302.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox302.Name = "TextBox302"
        Me.TextBox302.ReadOnly = True
        Me.TextBox302.Text = "0"
        Me.TableLayoutPanel55.ColumnCount = 2
        Me.TableLayoutPanel55.RowCount = 1
        Me.TableLayoutPanel55.Controls.Add(Me.TableLayoutPanel56, 0, 0)
        Me.TableLayoutPanel55.Controls.Add(Me.TextBox303, 1, 0)
        Me.TableLayoutPanel55.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel55.Name = "TableLayoutPanel55"
        Me.TableLayoutPanel55.Size = New System.Drawing.Size(200, 60)
        Me.TableLayoutPanel56.ColumnCount = 1
        Me.TableLayoutPanel56.RowCount = 2
        Me.TableLayoutPanel56.Controls.Add(Me.Label45, 0, 0)
        Me.TableLayoutPanel56.Controls.Add(Me.Label44, 0, 1)
        Me.TableLayoutPanel56.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel56.Name = "TableLayoutPanel56"
        Me.Label45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "3. (Uэкр.конст)"
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "(Uэкр.откр)"
        Me.TextBox303.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox303.Name = "TextBox303"
        Me.TextBox303.ReadOnly = True
        Me.TextBox303.Text = "0"
        Me.TableLayoutPanel57.ColumnCount = 2
        Me.TableLayoutPanel57.RowCount = 1
        Me.TableLayoutPanel57.Controls.Add(Me.TableLayoutPanel58, 0, 0)
        Me.TableLayoutPanel57.Controls.Add(Me.TextBox304, 1, 0)
        Me.TableLayoutPanel57.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel57.Name = "TableLayoutPanel57"
        Me.TableLayoutPanel57.Size = New System.Drawing.Size(200, 60)
        Me.TableLayoutPanel58.ColumnCount = 1
        Me.TableLayoutPanel58.RowCount = 2
        Me.TableLayoutPanel58.Controls.Add(Me.Label43, 0, 0)
        Me.TableLayoutPanel58.Controls.Add(Me.Label42, 0, 1)
        Me.TableLayoutPanel58.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel58.Name = "TableLayoutPanel58"
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "4. (Uэкр.друг)"
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "(Uэкр.откр)"
        Me.TextBox304.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox304.Name = "TextBox304"
        Me.TextBox304.ReadOnly = True
        Me.TextBox304.Text = "0"
        Me.TableLayoutPanel59.ColumnCount = 2
        Me.TableLayoutPanel59.RowCount = 1
        Me.TableLayoutPanel59.Controls.Add(Me.TableLayoutPanel60, 0, 0)
        Me.TableLayoutPanel59.Controls.Add(Me.TextBox305, 1, 0)
        Me.TableLayoutPanel59.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel59.Name = "TableLayoutPanel59"
        Me.TableLayoutPanel59.Size = New System.Drawing.Size(200, 60)
        Me.TableLayoutPanel60.ColumnCount = 1
        Me.TableLayoutPanel60.RowCount = 2
        Me.TableLayoutPanel60.Controls.Add(Me.Label41, 0, 0)
        Me.TableLayoutPanel60.Controls.Add(Me.Label40, 0, 1)
        Me.TableLayoutPanel60.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel60.Name = "TableLayoutPanel60"
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "5. (Uэкр.откр)"
        Me.Label40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "(Uэкр.откр)"
        Me.TextBox305.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox305.Name = "TextBox305"
        Me.TextBox305.ReadOnly = True
        Me.TextBox305.Text = "0"
        Me.TableLayoutPanel61.ColumnCount = 2
        Me.TableLayoutPanel61.RowCount = 1
        Me.TableLayoutPanel61.Controls.Add(Me.TableLayoutPanel62, 0, 0)
        Me.TableLayoutPanel61.Controls.Add(Me.TextBox306, 1, 0)
        Me.TableLayoutPanel61.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel61.Name = "TableLayoutPanel61"
        Me.TableLayoutPanel61.Size = New System.Drawing.Size(200, 60)
        Me.TableLayoutPanel62.ColumnCount = 1
        Me.TableLayoutPanel62.RowCount = 2
        Me.TableLayoutPanel62.Controls.Add(Me.Label38, 0, 0)
        Me.TableLayoutPanel62.Controls.Add(Me.Label37, 0, 1)
        Me.TableLayoutPanel62.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel62.Name = "TableLayoutPanel62"
        Me.Label38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "6. (Uэкр.труб)"
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "(Uэкр.откр)"
        Me.TextBox306.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox306.Name = "TextBox306"
        Me.TextBox306.ReadOnly = True
        Me.TextBox306.Text = "0"
        Me.TableLayoutPanel63.ColumnCount = 2
        Me.TableLayoutPanel63.RowCount = 1
        Me.TableLayoutPanel63.Controls.Add(Me.TableLayoutPanel64, 0, 0)
        Me.TableLayoutPanel63.Controls.Add(Me.TextBox307, 1, 0)
        Me.TableLayoutPanel63.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel63.Name = "TableLayoutPanel63"
        Me.TableLayoutPanel63.Size = New System.Drawing.Size(200, 60)
        Me.TableLayoutPanel64.ColumnCount = 1
        Me.TableLayoutPanel64.RowCount = 2
        Me.TableLayoutPanel64.Controls.Add(Me.Label36, 0, 0)
        Me.TableLayoutPanel64.Controls.Add(Me.Label35, 0, 1)
        Me.TableLayoutPanel64.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel64.Name = "TableLayoutPanel64"
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "7. (Uэкр.конст)"
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "(Uэкр.откр)"
        Me.TextBox307.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox307.Name = "TextBox307"
        Me.TextBox307.ReadOnly = True
        Me.TextBox307.Text = "0"
        Me.GroupBox11.Controls.Add(Me.TableLayoutPanel57)
        Me.GroupBox11.Controls.Add(Me.TableLayoutPanel55)
        Me.GroupBox11.Controls.Add(Me.TableLayoutPanel53)
        Me.GroupBox11.Controls.Add(Me.TableLayoutPanel51)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox11.ForeColor = System.Drawing.Color.White
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(250, 392)
        Me.GroupBox11.Text = "Прокладка треугольником:"
        Me.TableLayoutPanel50.ColumnCount = 2
        Me.TableLayoutPanel50.RowCount = 1
        Me.TableLayoutPanel50.Controls.Add(Me.Label62, 0, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.TextBox113, 1, 0)
        Me.TableLayoutPanel50.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel50.Name = "TableLayoutPanel50"
        Me.TableLayoutPanel50.Size = New System.Drawing.Size(200, 30)
        Me.Label62.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label62.Name = "Label62"
        Me.Label62.Text = "Тепловыделение КЛ с учётом kн, Вт/м:"
        Me.TextBox113.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox113.Name = "TextBox113"
        Me.TextBox113.ReadOnly = True
        Me.TextBox113.Text = "0"
        Me.TableLayoutPanel49.ColumnCount = 2
        Me.TableLayoutPanel49.RowCount = 1
        Me.TableLayoutPanel49.Controls.Add(Me.Label63, 0, 0)
        Me.TableLayoutPanel49.Controls.Add(Me.TextBox112, 1, 0)
        Me.TableLayoutPanel49.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel49.Name = "TableLayoutPanel49"
        Me.TableLayoutPanel49.Size = New System.Drawing.Size(200, 30)
        Me.Label63.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label63.Name = "Label63"
        Me.Label63.Text = "Тепловыделение КЛ при Iж, Вт/м:"
        Me.TextBox112.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox112.Name = "TextBox112"
        Me.TextBox112.ReadOnly = True
        Me.TextBox112.Text = "0"
        Me.TableLayoutPanel48.ColumnCount = 2
        Me.TableLayoutPanel48.RowCount = 1
        Me.TableLayoutPanel48.Controls.Add(Me.Label68, 0, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.TextBox111, 1, 0)
        Me.TableLayoutPanel48.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel48.Name = "TableLayoutPanel48"
        Me.TableLayoutPanel48.Size = New System.Drawing.Size(200, 30)
        Me.Label68.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label68.Name = "Label68"
        Me.Label68.Text = "Коэффициент потерь в экранах:"
        Me.TextBox111.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox111.Name = "TextBox111"
        Me.TextBox111.ReadOnly = True
        Me.TextBox111.Text = "0"
        Me.TableLayoutPanel47.ColumnCount = 4
        Me.TableLayoutPanel47.RowCount = 1
        Me.TableLayoutPanel47.Controls.Add(Me.Label32, 0, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.TextBox109, 1, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.Label69, 2, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.TextBox110, 3, 0)
        Me.TableLayoutPanel47.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel47.Name = "TableLayoutPanel47"
        Me.TableLayoutPanel47.Size = New System.Drawing.Size(200, 30)
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Ток в экранах, А:"
        Me.TextBox109.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox109.Name = "TextBox109"
        Me.TextBox109.ReadOnly = True
        Me.TextBox109.Text = "0"
        Me.Label69.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label69.Name = "Label69"
        Me.Label69.Text = "|I|, А:"
        Me.TextBox110.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox110.Name = "TextBox110"
        Me.TextBox110.ReadOnly = True
        Me.TextBox110.Text = "0"
        Me.TableLayoutPanel46.ColumnCount = 4
        Me.TableLayoutPanel46.RowCount = 1
        Me.TableLayoutPanel46.Controls.Add(Me.Label71, 0, 0)
        Me.TableLayoutPanel46.Controls.Add(Me.TextBox107, 1, 0)
        Me.TableLayoutPanel46.Controls.Add(Me.Label72, 2, 0)
        Me.TableLayoutPanel46.Controls.Add(Me.TextBox108, 3, 0)
        Me.TableLayoutPanel46.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel46.Name = "TableLayoutPanel46"
        Me.TableLayoutPanel46.Size = New System.Drawing.Size(200, 30)
        Me.Label71.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label71.Name = "Label71"
        Me.Label71.Text = "Остаточная ЭДС на экранах, В:"
        Me.TextBox107.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox107.Name = "TextBox107"
        Me.TextBox107.ReadOnly = True
        Me.TextBox107.Text = "0"
        Me.Label72.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label72.Name = "Label72"
        Me.Label72.Text = "|U|, В:"
        Me.TextBox108.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox108.Name = "TextBox108"
        Me.TextBox108.ReadOnly = True
        Me.TextBox108.Text = "0"
        Me.GroupBox13.Controls.Add(Me.TableLayoutPanel50)
        Me.GroupBox13.Controls.Add(Me.TableLayoutPanel49)
        Me.GroupBox13.Controls.Add(Me.TableLayoutPanel48)
        Me.GroupBox13.Controls.Add(Me.TableLayoutPanel47)
        Me.GroupBox13.Controls.Add(Me.TableLayoutPanel46)
        Me.GroupBox13.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox13.ForeColor = System.Drawing.Color.White
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(932, 185)
        Me.GroupBox13.Text = "Прочие результаты:"
        Me.ToolTip1.ShowAlways = True
        Me.SaveFileDialog1.Filter = "Расчёт (*.json)|*.json"
        Me.OpenFileDialog1.Filter = "Расчёт (*.json)|*.json"
        Me.ClientSize = New System.Drawing.Size(984, 707)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Кабель_Расчет"
        Me.Text = "РАСЧЕТ кабеля"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView101, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel46.ResumeLayout(False)
        Me.TableLayoutPanel47.ResumeLayout(False)
        Me.TableLayoutPanel48.ResumeLayout(False)
        Me.TableLayoutPanel49.ResumeLayout(False)
        Me.TableLayoutPanel50.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.TableLayoutPanel52.ResumeLayout(False)
        Me.TableLayoutPanel51.ResumeLayout(False)
        Me.TableLayoutPanel54.ResumeLayout(False)
        Me.TableLayoutPanel53.ResumeLayout(False)
        Me.TableLayoutPanel56.ResumeLayout(False)
        Me.TableLayoutPanel55.ResumeLayout(False)
        Me.TableLayoutPanel58.ResumeLayout(False)
        Me.TableLayoutPanel57.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.TableLayoutPanel60.ResumeLayout(False)
        Me.TableLayoutPanel59.ResumeLayout(False)
        Me.TableLayoutPanel62.ResumeLayout(False)
        Me.TableLayoutPanel61.ResumeLayout(False)
        Me.TableLayoutPanel64.ResumeLayout(False)
        Me.TableLayoutPanel63.ResumeLayout(False)
        Me.TableLayoutPanel66.ResumeLayout(False)
        Me.TableLayoutPanel65.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip6.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TableLayoutPanel39.ResumeLayout(False)
        Me.TableLayoutPanel40.ResumeLayout(False)
        Me.TableLayoutPanel41.ResumeLayout(False)
        Me.TableLayoutPanel42.ResumeLayout(False)
        Me.TableLayoutPanel43.ResumeLayout(False)
        Me.TableLayoutPanel44.ResumeLayout(False)
        Me.TableLayoutPanel45.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel28.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel27.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.ToolStrip4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.ToolStrip3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel29.ResumeLayout(False)
        Me.TableLayoutPanel30.ResumeLayout(False)
        Me.TableLayoutPanel31.ResumeLayout(False)
        Me.TableLayoutPanel32.ResumeLayout(False)
        Me.TableLayoutPanel33.ResumeLayout(False)
        Me.TableLayoutPanel34.ResumeLayout(False)
        Me.TableLayoutPanel35.ResumeLayout(False)
        Me.TableLayoutPanel36.ResumeLayout(False)
        Me.TableLayoutPanel37.ResumeLayout(False)
        Me.TableLayoutPanel38.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class

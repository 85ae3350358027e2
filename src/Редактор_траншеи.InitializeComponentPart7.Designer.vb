Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle133 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle134 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle135 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle136 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle137 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle138 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle139 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewTextBoxColumn71.ContextMenuStrip = Me.ContextMenuStrip13
        DataGridViewCellStyle133.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle133.NullValue = Nothing
        Me.DataGridViewTextBoxColumn71.DefaultCellStyle = DataGridViewCellStyle133
        Me.DataGridViewTextBoxColumn71.Frozen = True
        Me.DataGridViewTextBoxColumn71.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        Me.DataGridViewTextBoxColumn71.ReadOnly = True
        Me.DataGridViewTextBoxColumn71.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn71.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn71.Width = 250
        '
        'ContextMenuStrip13
        '
        Me.ContextMenuStrip13.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip13.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip13.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn9
        '
        Me.DataGridViewCheckBoxColumn9.HeaderText = ""
        Me.DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        Me.DataGridViewCheckBoxColumn9.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn9.Width = 30
        '
        'DataGridViewTextBoxColumn73
        '
        DataGridViewCellStyle134.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn73.DefaultCellStyle = DataGridViewCellStyle134
        Me.DataGridViewTextBoxColumn73.HeaderText = "N"
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        Me.DataGridViewTextBoxColumn73.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn73.ToolTipText = "Количество (для спецификации)"
        Me.DataGridViewTextBoxColumn73.Width = 60
        '
        'DataGridViewTextBoxColumn74
        '
        DataGridViewCellStyle135.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn74.DefaultCellStyle = DataGridViewCellStyle135
        Me.DataGridViewTextBoxColumn74.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        Me.DataGridViewTextBoxColumn74.ReadOnly = True
        Me.DataGridViewTextBoxColumn74.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn74.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn74.ToolTipText = "Единица измерения (для спецификации)"
        Me.DataGridViewTextBoxColumn74.Width = 70
        '
        'DataGridViewTextBoxColumn75
        '
        Me.DataGridViewTextBoxColumn75.ContextMenuStrip = Me.ContextMenuStrip14
        DataGridViewCellStyle136.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn75.DefaultCellStyle = DataGridViewCellStyle136
        Me.DataGridViewTextBoxColumn75.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        Me.DataGridViewTextBoxColumn75.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn75.ToolTipText = "Наименование для объема работ"
        Me.DataGridViewTextBoxColumn75.Width = 250
        '
        'ContextMenuStrip14
        '
        Me.ContextMenuStrip14.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip14.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip14.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn10
        '
        Me.DataGridViewCheckBoxColumn10.HeaderText = ""
        Me.DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        Me.DataGridViewCheckBoxColumn10.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn10.Width = 30
        '
        'DataGridViewTextBoxColumn72
        '
        DataGridViewCellStyle137.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn72.DefaultCellStyle = DataGridViewCellStyle137
        Me.DataGridViewTextBoxColumn72.HeaderText = "N"
        Me.DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        Me.DataGridViewTextBoxColumn72.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn72.ToolTipText = "Количество (для объемов работ)"
        Me.DataGridViewTextBoxColumn72.Width = 60
        '
        'DataGridViewTextBoxColumn77
        '
        Me.DataGridViewTextBoxColumn77.ContextMenuStrip = Me.ContextMenuStrip15
        Me.DataGridViewTextBoxColumn77.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        Me.DataGridViewTextBoxColumn77.ReadOnly = True
        Me.DataGridViewTextBoxColumn77.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn77.ToolTipText = "Единица измерения (для объемов работ)"
        Me.DataGridViewTextBoxColumn77.Width = 70
        '
        'ContextMenuStrip15
        '
        Me.ContextMenuStrip15.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip15.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip15.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewTextBoxColumn76
        '
        DataGridViewCellStyle138.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn76.DefaultCellStyle = DataGridViewCellStyle138
        Me.DataGridViewTextBoxColumn76.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        Me.DataGridViewTextBoxColumn76.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn76.ToolTipText = "Раздел спецификации"
        '
        'DataGridViewTextBoxColumn78
        '
        Me.DataGridViewTextBoxColumn78.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        Me.DataGridViewTextBoxColumn78.Visible = False
        '
        'DataGridViewTextBoxColumn79
        '
        Me.DataGridViewTextBoxColumn79.HeaderText = "Column9"
        Me.DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        Me.DataGridViewTextBoxColumn79.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn79.Visible = False
        '
        'Column15
        '
        Me.Column15.HeaderText = "Column15"
        Me.Column15.Name = "Column15"
        Me.Column15.Visible = False
        '
        'DataGridViewImageColumn14
        '
        DataGridViewCellStyle139.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle139.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle139.NullValue = Nothing
        Me.DataGridViewImageColumn14.DefaultCellStyle = DataGridViewCellStyle139
        Me.DataGridViewImageColumn14.HeaderText = ""
        Me.DataGridViewImageColumn14.Image = CType(resources.GetObject("DataGridViewImageColumn14.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn14.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn14.Name = "DataGridViewImageColumn14"
        Me.DataGridViewImageColumn14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn14.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn14.Width = 30
        '
        'DataGridViewImageColumn15
        '
        Me.DataGridViewImageColumn15.HeaderText = ""
        Me.DataGridViewImageColumn15.Image = CType(resources.GetObject("DataGridViewImageColumn15.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn15.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn15.Name = "DataGridViewImageColumn15"
        Me.DataGridViewImageColumn15.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn15.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn15.Width = 30
        '
        'Редактор_траншеи
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Green
        Me.ClientSize = New System.Drawing.Size(1084, 712)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Редактор_траншеи"
        Me.Text = "База данных / Редактор траншеи"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainerT.Panel1.ResumeLayout(False)
        Me.SplitContainerT.Panel1.PerformLayout()
        Me.SplitContainerT.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerT.ResumeLayout(False)
        CType(Me.DataGridView1T, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip10.ResumeLayout(False)
        Me.GroupBox2T.ResumeLayout(False)
        Me.GroupBox2T.PerformLayout()
        Me.GroupBox1T.ResumeLayout(False)
        Me.GroupBox1T.PerformLayout()
        Me.SplitContainer2T.Panel1.ResumeLayout(False)
        Me.SplitContainer2T.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2T, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2T.ResumeLayout(False)
        Me.SplitContainer3T.Panel1.ResumeLayout(False)
        Me.SplitContainer3T.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3T, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3T.ResumeLayout(False)
        CType(Me.PictureBox1T, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ContextMenuStrip4.ResumeLayout(False)
        CType(Me.DataGridView2T, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.SplitContainerD.Panel1.ResumeLayout(False)
        Me.SplitContainerD.Panel1.PerformLayout()
        Me.SplitContainerD.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerD.ResumeLayout(False)
        CType(Me.DataGridView1D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip11.ResumeLayout(False)
        Me.GroupBox2D.ResumeLayout(False)
        Me.GroupBox2D.PerformLayout()
        Me.GroupBox1D.ResumeLayout(False)
        Me.GroupBox1D.PerformLayout()
        Me.SplitContainer2D.Panel1.ResumeLayout(False)
        Me.SplitContainer2D.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2D.ResumeLayout(False)
        Me.SplitContainer3D.Panel1.ResumeLayout(False)
        Me.SplitContainer3D.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3D.ResumeLayout(False)
        CType(Me.PictureBox1D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ContextMenuStrip5.ResumeLayout(False)
        CType(Me.DataGridView2D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer4U.Panel1.ResumeLayout(False)
        Me.SplitContainer4U.Panel1.PerformLayout()
        Me.SplitContainer4U.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4U, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4U.ResumeLayout(False)
        Me.GroupBox2U.ResumeLayout(False)
        Me.GroupBox2U.PerformLayout()
        Me.SplitContainer3U.Panel1.ResumeLayout(False)
        Me.SplitContainer3U.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3U, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3U.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox1U, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2U, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer4G.Panel1.ResumeLayout(False)
        Me.SplitContainer4G.Panel1.PerformLayout()
        Me.SplitContainer4G.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4G.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.DataGridView3G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip12.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.SplitContainer3G.Panel1.ResumeLayout(False)
        Me.SplitContainer3G.Panel1.PerformLayout()
        Me.SplitContainer3G.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3G.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.SplitContainer100.Panel1.ResumeLayout(False)
        Me.SplitContainer100.Panel1.PerformLayout()
        Me.SplitContainer100.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer100, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer100.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.PictureBox100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Корректировка_новая))
        Me.ToolStripTextBox1T.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1T.Name = "ToolStripTextBox1T"
        Me.ToolStripTextBox1T.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox1T.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip2T
        '
        Me.ContextMenuStrip2T.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip2T.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2T.ShowImageMargin = False
        Me.ContextMenuStrip2T.Size = New System.Drawing.Size(36, 4)
        '
        'ContextMenuStrip1G
        '
        Me.ContextMenuStrip1G.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ContextMenuStrip1G.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripTextBox1G})
        Me.ContextMenuStrip1G.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1G.ShowImageMargin = False
        Me.ContextMenuStrip1G.Size = New System.Drawing.Size(141, 51)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(140, 22)
        Me.ToolStripMenuItem5.Text = "Размер шрифта:"
        '
        'ToolStripTextBox1G
        '
        Me.ToolStripTextBox1G.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1G.Name = "ToolStripTextBox1G"
        Me.ToolStripTextBox1G.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox1G.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStripV1
        '
        Me.ContextMenuStripV1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ContextMenuStripV1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripTextBoxV1})
        Me.ContextMenuStripV1.Name = "ContextMenuStrip1"
        Me.ContextMenuStripV1.ShowImageMargin = False
        Me.ContextMenuStripV1.Size = New System.Drawing.Size(141, 51)
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(140, 22)
        Me.ToolStripMenuItem9.Text = "Размер шрифта:"
        '
        'ToolStripTextBoxV1
        '
        Me.ToolStripTextBoxV1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBoxV1.Name = "ToolStripTextBoxV1"
        Me.ToolStripTextBoxV1.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBoxV1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStripV2
        '
        Me.ContextMenuStripV2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ContextMenuStripV2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem10, Me.ToolStripTextBoxV2})
        Me.ContextMenuStripV2.Name = "ContextMenuStrip1"
        Me.ContextMenuStripV2.ShowImageMargin = False
        Me.ContextMenuStripV2.Size = New System.Drawing.Size(141, 51)
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(140, 22)
        Me.ToolStripMenuItem10.Text = "Размер шрифта:"
        '
        'ToolStripTextBoxV2
        '
        Me.ToolStripTextBoxV2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBoxV2.Name = "ToolStripTextBoxV2"
        Me.ToolStripTextBoxV2.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBoxV2.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Корректировка_новая
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 641)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(310, 600)
        Me.Name = "Корректировка_новая"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "СВОЙСТВА"
        Me.TopMost = True
        CType(Me.PictureBox7V, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8V, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelV3.ResumeLayout(False)
        Me.TableLayoutPanelV3.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanelV2.ResumeLayout(False)
        Me.TableLayoutPanelV2.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanelR1.ResumeLayout(False)
        Me.TableLayoutPanelR1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanelV1.ResumeLayout(False)
        Me.TableLayoutPanelV1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel21.PerformLayout()
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel23.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel32.ResumeLayout(False)
        Me.TableLayoutPanel32.PerformLayout()
        Me.TableLayoutPanel33.ResumeLayout(False)
        Me.TableLayoutPanel33.PerformLayout()
        Me.TableLayoutPanel31.ResumeLayout(False)
        Me.TableLayoutPanel31.PerformLayout()
        Me.TableLayoutPanel30.ResumeLayout(False)
        Me.TableLayoutPanel30.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.TableLayoutPanel29.ResumeLayout(False)
        Me.TableLayoutPanel29.PerformLayout()
        Me.TableLayoutPanel28.ResumeLayout(False)
        Me.TableLayoutPanel28.PerformLayout()
        Me.TableLayoutPanel34.ResumeLayout(False)
        Me.TableLayoutPanel34.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel27.ResumeLayout(False)
        Me.TableLayoutPanel27.PerformLayout()
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel26.PerformLayout()
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.TableLayoutPanel25.PerformLayout()
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TableLayoutPanel24.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TableLayoutPanel45.ResumeLayout(False)
        Me.TableLayoutPanel45.PerformLayout()
        Me.TableLayoutPanel38.ResumeLayout(False)
        Me.TableLayoutPanel38.PerformLayout()
        Me.TableLayoutPanel39.ResumeLayout(False)
        Me.TableLayoutPanel39.PerformLayout()
        Me.TableLayoutPanel40.ResumeLayout(False)
        Me.TableLayoutPanel40.PerformLayout()
        Me.TableLayoutPanel41.ResumeLayout(False)
        Me.TableLayoutPanel41.PerformLayout()
        Me.TableLayoutPanel44.ResumeLayout(False)
        Me.TableLayoutPanel44.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.TableLayoutPanel37.ResumeLayout(False)
        Me.TableLayoutPanel37.PerformLayout()
        CType(Me.PictureBox2G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel42.ResumeLayout(False)
        Me.TableLayoutPanel42.PerformLayout()
        Me.TableLayoutPanel43.ResumeLayout(False)
        Me.TableLayoutPanel43.PerformLayout()
        CType(Me.PictureBox1G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel36.ResumeLayout(False)
        Me.TableLayoutPanel36.PerformLayout()
        Me.TableLayoutPanel35.ResumeLayout(False)
        Me.TableLayoutPanel35.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TableLayoutPanel59.ResumeLayout(False)
        Me.TableLayoutPanel59.PerformLayout()
        Me.TableLayoutPanel58.ResumeLayout(False)
        Me.TableLayoutPanel58.PerformLayout()
        Me.TableLayoutPanel57.ResumeLayout(False)
        Me.TableLayoutPanel57.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ContextMenuStrip5.ResumeLayout(False)
        Me.ContextMenuStrip5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel55.ResumeLayout(False)
        Me.TableLayoutPanel55.PerformLayout()
        Me.TableLayoutPanel56.ResumeLayout(False)
        Me.TableLayoutPanel60.ResumeLayout(False)
        Me.TableLayoutPanel60.PerformLayout()
        Me.TableLayoutPanel51.ResumeLayout(False)
        Me.TableLayoutPanel51.PerformLayout()
        Me.TableLayoutPanel50.ResumeLayout(False)
        Me.TableLayoutPanel50.PerformLayout()
        Me.TableLayoutPanel53.ResumeLayout(False)
        Me.TableLayoutPanel53.PerformLayout()
        Me.TableLayoutPanel52.ResumeLayout(False)
        Me.TableLayoutPanel52.PerformLayout()
        Me.TableLayoutPanel49.ResumeLayout(False)
        Me.TableLayoutPanel49.PerformLayout()
        Me.ContextMenuStrip7.ResumeLayout(False)
        Me.TableLayoutPanel48.ResumeLayout(False)
        Me.TableLayoutPanel48.PerformLayout()
        Me.ContextMenuStrip6.ResumeLayout(False)
        Me.TableLayoutPanel47.ResumeLayout(False)
        Me.TableLayoutPanel47.PerformLayout()
        Me.TableLayoutPanel46.ResumeLayout(False)
        Me.TableLayoutPanel46.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip1.PerformLayout()
        Me.TableLayoutPanel61.ResumeLayout(False)
        Me.TableLayoutPanel61.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel63.ResumeLayout(False)
        Me.TableLayoutPanel63.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel62.ResumeLayout(False)
        Me.TableLayoutPanel62.PerformLayout()
        Me.TableLayoutPanel54.ResumeLayout(False)
        Me.TableLayoutPanel54.PerformLayout()
        Me.ContextMenuStrip1V.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ContextMenuStrip3.PerformLayout()
        Me.ContextMenuStrip1T.ResumeLayout(False)
        Me.ContextMenuStrip1T.PerformLayout()
        Me.ContextMenuStrip1G.ResumeLayout(False)
        Me.ContextMenuStrip1G.PerformLayout()
        Me.ContextMenuStripV1.ResumeLayout(False)
        Me.ContextMenuStripV1.PerformLayout()
        Me.ContextMenuStripV2.ResumeLayout(False)
        Me.ContextMenuStripV2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

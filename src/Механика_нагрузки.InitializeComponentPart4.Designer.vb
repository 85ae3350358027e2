Partial Class Механика_нагрузки
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Механика_нагрузки))
        'Label35
        '
        Me.Label35.Size = New System.Drawing.Size(545, 19)
        Me.Label35.TabIndex = 145
        Me.Label35.Text = "11. Расчетный суммарный изгибающий момент от вертикальных сил, Нм:"
        '
        'TableLayoutPanel30
        '
        Me.TableLayoutPanel30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel30.ColumnCount = 7
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.5!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.5!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel30.Controls.Add(Me.Label36, 3, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.TextBoxL12, 6, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.TextBoxL11, 2, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.PictureBox35, 0, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.LabelL11, 1, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.LabelL12, 5, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.PictureBox36, 4, 0)
        Me.TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel30.Location = New System.Drawing.Point(3, 472)
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.TableLayoutPanel30.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel30.RowCount = 1
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel30.TabIndex = 144
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(407, 2)
        Me.Label36.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(38, 27)
        Me.Label36.TabIndex = 106
        Me.Label36.Text = "/"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxL12
        '
        Me.TextBoxL12.BackColor = System.Drawing.Color.White
        Me.TextBoxL12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL12.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL12.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL12.Location = New System.Drawing.Point(765, 2)
        Me.TextBoxL12.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL12.Name = "TextBoxL12"
        Me.TextBoxL12.ReadOnly = True
        Me.TextBoxL12.Size = New System.Drawing.Size(87, 26)
        Me.TextBoxL12.TabIndex = 105
        Me.TextBoxL12.Text = "0"
        Me.TextBoxL12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxL11
        '
        Me.TextBoxL11.BackColor = System.Drawing.Color.White
        Me.TextBoxL11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL11.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL11.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL11.Location = New System.Drawing.Point(320, 2)
        Me.TextBoxL11.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL11.Name = "TextBoxL11"
        Me.TextBoxL11.ReadOnly = True
        Me.TextBoxL11.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL11.TabIndex = 1
        Me.TextBoxL11.Text = "0"
        Me.TextBoxL11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox35
        '
        Me.PictureBox35.BackgroundImage = CType(resources.GetObject("PictureBox35.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox35.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox35.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox35.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox35.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox35.Name = "PictureBox35"
        Me.PictureBox35.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox35.TabIndex = 68
        Me.PictureBox35.TabStop = False
        '
        'LabelL11
        '
        Me.LabelL11.AutoSize = True
        Me.LabelL11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL11.ForeColor = System.Drawing.Color.White
        Me.LabelL11.Location = New System.Drawing.Point(46, 2)
        Me.LabelL11.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL11.Name = "LabelL11"
        Me.LabelL11.Size = New System.Drawing.Size(272, 27)
        Me.LabelL11.TabIndex = 66
        Me.LabelL11.Text = "  = формула / результат"
        Me.LabelL11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelL12
        '
        Me.LabelL12.AutoSize = True
        Me.LabelL12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL12.ForeColor = System.Drawing.Color.White
        Me.LabelL12.Location = New System.Drawing.Point(491, 2)
        Me.LabelL12.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL12.Name = "LabelL12"
        Me.LabelL12.Size = New System.Drawing.Size(272, 27)
        Me.LabelL12.TabIndex = 105
        Me.LabelL12.Text = "  = формула / результат"
        Me.LabelL12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox36
        '
        Me.PictureBox36.BackgroundImage = CType(resources.GetObject("PictureBox36.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox36.Location = New System.Drawing.Point(446, 1)
        Me.PictureBox36.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox36.Name = "PictureBox36"
        Me.PictureBox36.Size = New System.Drawing.Size(42, 29)
        Me.PictureBox36.TabIndex = 105
        Me.PictureBox36.TabStop = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label39.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(3, 453)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(746, 19)
        Me.Label39.TabIndex = 143
        Me.Label39.Text = "10. Прогиб в точке крепления проводов / Прогиб в центре тяжести надземной части с" & _
    "тойки опоры, м:"
        '
        'TableLayoutPanel31
        '
        Me.TableLayoutPanel31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel31.ColumnCount = 7
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.5!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.5!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel31.Controls.Add(Me.Label40, 3, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.TextBoxL10, 6, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.TextBoxL9, 2, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.PictureBox37, 0, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.LabelL9, 1, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.LabelL10, 5, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.PictureBox38, 4, 0)
        Me.TableLayoutPanel31.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel31.Location = New System.Drawing.Point(3, 422)
        Me.TableLayoutPanel31.Name = "TableLayoutPanel31"
        Me.TableLayoutPanel31.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel31.RowCount = 1
        Me.TableLayoutPanel31.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel31.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel31.TabIndex = 142
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label40.ForeColor = System.Drawing.Color.White
        Me.Label40.Location = New System.Drawing.Point(407, 2)
        Me.Label40.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(38, 27)
        Me.Label40.TabIndex = 106
        Me.Label40.Text = "/"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxL10
        '
        Me.TextBoxL10.BackColor = System.Drawing.Color.White
        Me.TextBoxL10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL10.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL10.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL10.Location = New System.Drawing.Point(765, 2)
        Me.TextBoxL10.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL10.Name = "TextBoxL10"
        Me.TextBoxL10.ReadOnly = True
        Me.TextBoxL10.Size = New System.Drawing.Size(87, 26)
        Me.TextBoxL10.TabIndex = 105
        Me.TextBoxL10.Text = "0"
        Me.TextBoxL10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxL9
        '
        Me.TextBoxL9.BackColor = System.Drawing.Color.White
        Me.TextBoxL9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL9.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL9.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL9.Location = New System.Drawing.Point(320, 2)
        Me.TextBoxL9.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL9.Name = "TextBoxL9"
        Me.TextBoxL9.ReadOnly = True
        Me.TextBoxL9.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL9.TabIndex = 1
        Me.TextBoxL9.Text = "0"
        Me.TextBoxL9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox37
        '
        Me.PictureBox37.BackgroundImage = CType(resources.GetObject("PictureBox37.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox37.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox37.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox37.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox37.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox37.Name = "PictureBox37"
        Me.PictureBox37.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox37.TabIndex = 68
        Me.PictureBox37.TabStop = False
        '
        'LabelL9
        '
        Me.LabelL9.AutoSize = True
        Me.LabelL9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL9.ForeColor = System.Drawing.Color.White
        Me.LabelL9.Location = New System.Drawing.Point(46, 2)
        Me.LabelL9.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL9.Name = "LabelL9"
        Me.LabelL9.Size = New System.Drawing.Size(272, 27)
        Me.LabelL9.TabIndex = 66
        Me.LabelL9.Text = "  = формула / результат"
        Me.LabelL9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelL10
        '
        Me.LabelL10.AutoSize = True
        Me.LabelL10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL10.ForeColor = System.Drawing.Color.White
        Me.LabelL10.Location = New System.Drawing.Point(491, 2)
        Me.LabelL10.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL10.Name = "LabelL10"
        Me.LabelL10.Size = New System.Drawing.Size(272, 27)
        Me.LabelL10.TabIndex = 105
        Me.LabelL10.Text = "  = формула / результат"
        Me.LabelL10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox38
        '
        Me.PictureBox38.BackgroundImage = CType(resources.GetObject("PictureBox38.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox38.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox38.Location = New System.Drawing.Point(446, 1)
        Me.PictureBox38.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox38.Name = "PictureBox38"
        Me.PictureBox38.Size = New System.Drawing.Size(42, 29)
        Me.PictureBox38.TabIndex = 105
        Me.PictureBox38.TabStop = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label43.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(3, 403)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(718, 19)
        Me.Label43.TabIndex = 141
        Me.Label43.Text = "9. Равнодействующая горизонтальных сил, Н / Высота точки приложения горизонтальн" & _
    "ых сил, м:"
        '
        'TableLayoutPanel32
        '
        Me.TableLayoutPanel32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel32.ColumnCount = 4
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel32.Controls.Add(Me.TextBoxL8, 2, 0)
        Me.TableLayoutPanel32.Controls.Add(Me.PictureBox39, 0, 0)
        Me.TableLayoutPanel32.Controls.Add(Me.LabelL8, 1, 0)
        Me.TableLayoutPanel32.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel32.Location = New System.Drawing.Point(3, 372)
        Me.TableLayoutPanel32.Name = "TableLayoutPanel32"
        Me.TableLayoutPanel32.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel32.RowCount = 1
        Me.TableLayoutPanel32.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel32.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel32.TabIndex = 140
        '
        'TextBoxL8
        '
        Me.TextBoxL8.BackColor = System.Drawing.Color.White
        Me.TextBoxL8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL8.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL8.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL8.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxL8.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL8.Name = "TextBoxL8"
        Me.TextBoxL8.ReadOnly = True
        Me.TextBoxL8.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL8.TabIndex = 1
        Me.TextBoxL8.Text = "0"
        Me.TextBoxL8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox39
        '
        Me.PictureBox39.BackgroundImage = CType(resources.GetObject("PictureBox39.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox39.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox39.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox39.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox39.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox39.Name = "PictureBox39"
        Me.PictureBox39.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox39.TabIndex = 68
        Me.PictureBox39.TabStop = False
        '
        'LabelL8
        '
        Me.LabelL8.AutoSize = True
        Me.LabelL8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL8.ForeColor = System.Drawing.Color.White
        Me.LabelL8.Location = New System.Drawing.Point(46, 2)
        Me.LabelL8.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL8.Name = "LabelL8"
        Me.LabelL8.Size = New System.Drawing.Size(507, 27)
        Me.LabelL8.TabIndex = 66
        Me.LabelL8.Text = "  = формула / результат"
        Me.LabelL8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label45.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.White
        Me.Label45.Location = New System.Drawing.Point(3, 353)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(708, 19)
        Me.Label45.TabIndex = 139
        Me.Label45.Text = "8. Расчетный суммарный изгибающий момент, действующий на абсолютно жесткую опору," & _
    " Нм:"
        '
        'TableLayoutPanel33
        '
        Me.TableLayoutPanel33.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel33.ColumnCount = 4
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel33.Controls.Add(Me.TextBoxL7, 2, 0)
        Me.TableLayoutPanel33.Controls.Add(Me.PictureBox40, 0, 0)
        Me.TableLayoutPanel33.Controls.Add(Me.LabelL7, 1, 0)
        Me.TableLayoutPanel33.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel33.Location = New System.Drawing.Point(3, 322)
        Me.TableLayoutPanel33.Name = "TableLayoutPanel33"
        Me.TableLayoutPanel33.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel33.RowCount = 1
        Me.TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel33.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel33.TabIndex = 138
        '
        'TextBoxL7
        '
        Me.TextBoxL7.BackColor = System.Drawing.Color.White
        Me.TextBoxL7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL7.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL7.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL7.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxL7.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL7.Name = "TextBoxL7"
        Me.TextBoxL7.ReadOnly = True
        Me.TextBoxL7.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL7.TabIndex = 1
        Me.TextBoxL7.Text = "0"
        Me.TextBoxL7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox40
        '
        Me.PictureBox40.BackgroundImage = CType(resources.GetObject("PictureBox40.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox40.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox40.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox40.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox40.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox40.Name = "PictureBox40"
        Me.PictureBox40.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox40.TabIndex = 68
        Me.PictureBox40.TabStop = False
        '
        'LabelL7
        '
        Me.LabelL7.AutoSize = True
        Me.LabelL7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL7.ForeColor = System.Drawing.Color.White
        Me.LabelL7.Location = New System.Drawing.Point(46, 2)
        Me.LabelL7.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL7.Name = "LabelL7"
        Me.LabelL7.Size = New System.Drawing.Size(507, 27)
        Me.LabelL7.TabIndex = 66
        Me.LabelL7.Text = "  = формула / результат"
        Me.LabelL7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label47.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Location = New System.Drawing.Point(3, 303)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(722, 19)
        Me.Label47.TabIndex = 137
        Me.Label47.Text = "7. Расчетный суммарный вертикальный момент, действующий на абсолютно жесткую опор" & _
    "у, Нм:"
        '
        'TableLayoutPanel34
        '
        Me.TableLayoutPanel34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel34.ColumnCount = 4
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel34.Controls.Add(Me.TextBoxL6, 2, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.PictureBox41, 0, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.LabelL6, 1, 0)
        Me.TableLayoutPanel34.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel34.Location = New System.Drawing.Point(3, 272)
        Me.TableLayoutPanel34.Name = "TableLayoutPanel34"
        Me.TableLayoutPanel34.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel34.RowCount = 1
        Me.TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel34.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel34.TabIndex = 136
        '
        'TextBoxL6
        '
        Me.TextBoxL6.BackColor = System.Drawing.Color.White
        Me.TextBoxL6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL6.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL6.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL6.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxL6.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL6.Name = "TextBoxL6"
        Me.TextBoxL6.ReadOnly = True
        Me.TextBoxL6.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL6.TabIndex = 1
        Me.TextBoxL6.Text = "0"
        Me.TextBoxL6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox41
        '
        Me.PictureBox41.BackgroundImage = CType(resources.GetObject("PictureBox41.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox41.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox41.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox41.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox41.Name = "PictureBox41"
        Me.PictureBox41.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox41.TabIndex = 68
        Me.PictureBox41.TabStop = False
        '
        'LabelL6
        '
        Me.LabelL6.AutoSize = True
        Me.LabelL6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL6.ForeColor = System.Drawing.Color.White
        Me.LabelL6.Location = New System.Drawing.Point(46, 2)
        Me.LabelL6.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL6.Name = "LabelL6"
        Me.LabelL6.Size = New System.Drawing.Size(507, 27)
        Me.LabelL6.TabIndex = 66
        Me.LabelL6.Text = "  = формула / результат"
        Me.LabelL6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label49.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.White
        Me.Label49.Location = New System.Drawing.Point(3, 253)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(817, 19)
        Me.Label49.TabIndex = 135
        Me.Label49.Text = "6. Расчетный суммарный горизонтальный (ветровой) момент, действующий на абсолютно" & _
    " жесткую опору, Нм:"
        '
        'TableLayoutPanel35
        '
        Me.TableLayoutPanel35.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel35.ColumnCount = 4
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel35.Controls.Add(Me.TextBoxL5, 2, 0)
        Me.TableLayoutPanel35.Controls.Add(Me.PictureBox42, 0, 0)
        Me.TableLayoutPanel35.Controls.Add(Me.LabelL5, 1, 0)
        Me.TableLayoutPanel35.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel35.Location = New System.Drawing.Point(3, 222)
        Me.TableLayoutPanel35.Name = "TableLayoutPanel35"
        Me.TableLayoutPanel35.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel35.RowCount = 1
        Me.TableLayoutPanel35.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel35.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel35.TabIndex = 134
        '
        'TextBoxL5
        '
        Me.TextBoxL5.BackColor = System.Drawing.Color.White
        Me.TextBoxL5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL5.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL5.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL5.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxL5.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL5.Name = "TextBoxL5"
        Me.TextBoxL5.ReadOnly = True
        Me.TextBoxL5.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL5.TabIndex = 1
        Me.TextBoxL5.Text = "0"
        Me.TextBoxL5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox42
        '
        Me.PictureBox42.BackgroundImage = CType(resources.GetObject("PictureBox42.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox42.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox42.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox42.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox42.Name = "PictureBox42"
        Me.PictureBox42.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox42.TabIndex = 68
        Me.PictureBox42.TabStop = False
        '
        'LabelL5
        '
        Me.LabelL5.AutoSize = True
        Me.LabelL5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL5.ForeColor = System.Drawing.Color.White
        Me.LabelL5.Location = New System.Drawing.Point(46, 2)
        Me.LabelL5.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL5.Name = "LabelL5"
        Me.LabelL5.Size = New System.Drawing.Size(507, 27)
        Me.LabelL5.TabIndex = 66
        Me.LabelL5.Text = "  = формула / результат"
        Me.LabelL5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label51.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.White
        Me.Label51.Location = New System.Drawing.Point(3, 203)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(859, 19)
        Me.Label51.TabIndex = 133
        Me.Label51.Text = "5. Расчетная линейная (вертикальная) гололедная нагрузка на провода, воспринимаемая" & _
    " опорами, Н (см. ПУЭ п.2.5.65):"
        '
        'TableLayoutPanel36
        '
        Me.TableLayoutPanel36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel36.ColumnCount = 4
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel36.Controls.Add(Me.ComboBoxL4, 3, 0)
        Me.TableLayoutPanel36.Controls.Add(Me.TextBoxL4, 2, 0)
        Me.TableLayoutPanel36.Controls.Add(Me.PictureBox43, 0, 0)
        Me.TableLayoutPanel36.Controls.Add(Me.LabelL4, 1, 0)
        Me.TableLayoutPanel36.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel36.Location = New System.Drawing.Point(3, 172)
        Me.TableLayoutPanel36.Name = "TableLayoutPanel36"
        Me.TableLayoutPanel36.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel36.RowCount = 1
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel36.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel36.TabIndex = 132
        '
        'ComboBoxL4
        '
        Me.ComboBoxL4.BackColor = System.Drawing.Color.White
        Me.ComboBoxL4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxL4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxL4.DropDownWidth = 212
        Me.ComboBoxL4.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBoxL4.ForeColor = System.Drawing.Color.Black
        Me.ComboBoxL4.FormattingEnabled = True
        Me.ComboBoxL4.Location = New System.Drawing.Point(640, 2)
        Me.ComboBoxL4.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBoxL4.Name = "ComboBoxL4"
        Me.ComboBoxL4.Size = New System.Drawing.Size(212, 27)
        Me.ComboBoxL4.TabIndex = 81
        '
        'TextBoxL4
        '
        Me.TextBoxL4.BackColor = System.Drawing.Color.White
        Me.TextBoxL4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL4.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL4.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL4.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxL4.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL4.Name = "TextBoxL4"
        Me.TextBoxL4.ReadOnly = True
        Me.TextBoxL4.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL4.TabIndex = 1
        Me.TextBoxL4.Text = "0"
        Me.TextBoxL4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox43
        '
        Me.PictureBox43.BackgroundImage = CType(resources.GetObject("PictureBox43.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox43.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox43.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox43.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox43.Name = "PictureBox43"
        Me.PictureBox43.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox43.TabIndex = 68
        Me.PictureBox43.TabStop = False
        '
        'LabelL4
        '
        Me.LabelL4.AutoSize = True
        Me.LabelL4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL4.ForeColor = System.Drawing.Color.White
        Me.LabelL4.Location = New System.Drawing.Point(46, 2)
        Me.LabelL4.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL4.Name = "LabelL4"
        Me.LabelL4.Size = New System.Drawing.Size(507, 27)
        Me.LabelL4.TabIndex = 66
        Me.LabelL4.Text = "  = формула / результат"
        Me.LabelL4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label53.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.White
        Me.Label53.Location = New System.Drawing.Point(3, 153)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(790, 19)
        Me.Label53.TabIndex = 131
        Me.Label53.Text = "4. Расчетная ветровая (горизонтальная) нагрузка на провода, воспринимаемая опорами" & _
    ", Н (см. ПУЭ п.2.5.62):"
        '
        'TableLayoutPanel37
        '
        Me.TableLayoutPanel37.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel37.ColumnCount = 4
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.Controls.Add(Me.TextBoxL3, 2, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.PictureBox44, 0, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.LabelL3, 1, 0)
        Me.TableLayoutPanel37.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel37.Location = New System.Drawing.Point(3, 122)
        Me.TableLayoutPanel37.Name = "TableLayoutPanel37"
        Me.TableLayoutPanel37.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel37.RowCount = 1
        Me.TableLayoutPanel37.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel37.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel37.TabIndex = 130
        '
        'TextBoxL3
        '
        Me.TextBoxL3.BackColor = System.Drawing.Color.White
        Me.TextBoxL3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL3.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL3.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL3.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxL3.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL3.Name = "TextBoxL3"
        Me.TextBoxL3.ReadOnly = True
        Me.TextBoxL3.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL3.TabIndex = 1
        Me.TextBoxL3.Text = "0"
        Me.TextBoxL3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox44
        '
        Me.PictureBox44.BackgroundImage = CType(resources.GetObject("PictureBox44.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox44.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox44.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox44.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox44.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox44.Name = "PictureBox44"
        Me.PictureBox44.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox44.TabIndex = 68
        Me.PictureBox44.TabStop = False
        '
        'LabelL3
        '
        Me.LabelL3.AutoSize = True
        Me.LabelL3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL3.ForeColor = System.Drawing.Color.White
        Me.LabelL3.Location = New System.Drawing.Point(46, 2)
        Me.LabelL3.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL3.Name = "LabelL3"
        Me.LabelL3.Size = New System.Drawing.Size(507, 27)
        Me.LabelL3.TabIndex = 66
        Me.LabelL3.Text = "  = формула / результат"
        Me.LabelL3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label55.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.White
        Me.Label55.Location = New System.Drawing.Point(3, 103)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(558, 19)
        Me.Label55.TabIndex = 129
        Me.Label55.Text = "3. Расчетная ветровая нагрузка на конструкцию опоры, Н (см. ПУЭ п.2.5.63):"
        '
        'TableLayoutPanel38
        '
        Me.TableLayoutPanel38.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel38.ColumnCount = 4
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel38.Controls.Add(Me.TextBoxL2, 2, 0)
        Me.TableLayoutPanel38.Controls.Add(Me.PictureBox45, 0, 0)
        Me.TableLayoutPanel38.Controls.Add(Me.LabelL2, 1, 0)
        Me.TableLayoutPanel38.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel38.Location = New System.Drawing.Point(3, 72)
        Me.TableLayoutPanel38.Name = "TableLayoutPanel38"
        Me.TableLayoutPanel38.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel38.RowCount = 1
        Me.TableLayoutPanel38.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel38.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel38.TabIndex = 128
        '
        'TextBoxL2
        '
        Me.TextBoxL2.BackColor = System.Drawing.Color.White
        Me.TextBoxL2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL2.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL2.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL2.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxL2.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL2.Name = "TextBoxL2"
        Me.TextBoxL2.ReadOnly = True
        Me.TextBoxL2.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL2.TabIndex = 1
        Me.TextBoxL2.Text = "0"
        Me.TextBoxL2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox45
        '
        Me.PictureBox45.BackgroundImage = CType(resources.GetObject("PictureBox45.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox45.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox45.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox45.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox45.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox45.Name = "PictureBox45"
        Me.PictureBox45.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox45.TabIndex = 68
        Me.PictureBox45.TabStop = False
        '
        'LabelL2
        '
        Me.LabelL2.AutoSize = True
        Me.LabelL2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL2.ForeColor = System.Drawing.Color.White
        Me.LabelL2.Location = New System.Drawing.Point(46, 2)
        Me.LabelL2.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL2.Name = "LabelL2"
        Me.LabelL2.Size = New System.Drawing.Size(507, 27)
        Me.LabelL2.TabIndex = 66
        Me.LabelL2.Text = "  = формула / результат"
        Me.LabelL2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label57.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(3, 53)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(750, 19)
        Me.Label57.TabIndex = 127
        Me.Label57.Text = "2. Нормативная пульсационная составляющая ветровой нагрузки для опор до 50м, Н (с" & _
    "м. ПУЭ п.2.5.60):"
        '
        'TableLayoutPanel39
        '
        Me.TableLayoutPanel39.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel39.ColumnCount = 4
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel39.Controls.Add(Me.TextBoxL1, 2, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.PictureBox46, 0, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.LabelL1, 1, 0)
        Me.TableLayoutPanel39.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel39.Location = New System.Drawing.Point(3, 22)
        Me.TableLayoutPanel39.Name = "TableLayoutPanel39"
        Me.TableLayoutPanel39.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel39.RowCount = 1
        Me.TableLayoutPanel39.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel39.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel39.TabIndex = 126
        '
        'TextBoxL1
        '
        Me.TextBoxL1.BackColor = System.Drawing.Color.White
        Me.TextBoxL1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL1.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL1.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL1.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxL1.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL1.Name = "TextBoxL1"
        Me.TextBoxL1.ReadOnly = True
        Me.TextBoxL1.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL1.TabIndex = 1
        Me.TextBoxL1.Text = "0"
        Me.TextBoxL1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox46
        '
        Me.PictureBox46.BackgroundImage = CType(resources.GetObject("PictureBox46.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox46.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox46.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox46.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox46.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox46.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox46.Name = "PictureBox46"
        Me.PictureBox46.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox46.TabIndex = 68
        Me.PictureBox46.TabStop = False
        '
        'LabelL1
        '
        Me.LabelL1.AutoSize = True
        Me.LabelL1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL1.ForeColor = System.Drawing.Color.White
        Me.LabelL1.Location = New System.Drawing.Point(46, 2)
        Me.LabelL1.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL1.Name = "LabelL1"
        Me.LabelL1.Size = New System.Drawing.Size(507, 27)
        Me.LabelL1.TabIndex = 66
        Me.LabelL1.Text = "  = формула / результат"
        Me.LabelL1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label59.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.White
        Me.Label59.Location = New System.Drawing.Point(3, 3)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(647, 19)
        Me.Label59.TabIndex = 125
        Me.Label59.Text = "1. Нормативная средняя составляющая ветровой нагрузки на опору, Н (см. ПУЭ п.2.5." & _
    "59):"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TabPage6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage6.Controls.Add(Me.TabControl3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 28)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(876, 654)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "Нагрузки на опору"
        '
        'TabControl3
        '
        Me.TabControl3.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(0, 0)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(872, 650)
        Me.TabControl3.TabIndex = 117
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TabPage8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage8.Controls.Add(Me.SplitContainer2)
        Me.TabPage8.ForeColor = System.Drawing.Color.Black
        Me.TabPage8.Location = New System.Drawing.Point(4, 4)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(864, 618)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "   Промежуточная опора   "
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.Color.White
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Panel1MinSize = 150
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel51)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel50)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel49)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel47)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel48)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel46)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel45)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel43)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel42)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel41)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel40)
        Me.SplitContainer2.Panel2MinSize = 150
        Me.SplitContainer2.Size = New System.Drawing.Size(860, 614)
        Me.SplitContainer2.SplitterDistance = 222
        Me.SplitContainer2.TabIndex = 3
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox47)
        Me.SplitContainer1.Panel1MinSize = 150
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel53)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label56)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel52)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label54)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel44)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label38)
        Me.SplitContainer1.Panel2MinSize = 150
        Me.SplitContainer1.Size = New System.Drawing.Size(860, 222)
        Me.SplitContainer1.SplitterDistance = 210
        Me.SplitContainer1.TabIndex = 23
        '
        'PictureBox47
        '
        Me.PictureBox47.BackgroundImage = CType(resources.GetObject("PictureBox47.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox47.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox47.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox47.Name = "PictureBox47"
        Me.PictureBox47.Size = New System.Drawing.Size(206, 218)
        Me.PictureBox47.TabIndex = 0
        Me.PictureBox47.TabStop = False
        '
        'TableLayoutPanel53
        '
        Me.TableLayoutPanel53.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel53.ColumnCount = 4
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.0!))
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 72.0!))
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.0!))
        Me.TableLayoutPanel53.Controls.Add(Me.TextBoxP14, 2, 0)
        Me.TableLayoutPanel53.Controls.Add(Me.PictureBox61, 0, 0)
        Me.TableLayoutPanel53.Controls.Add(Me.LabelP14, 1, 0)
        Me.TableLayoutPanel53.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel53.Location = New System.Drawing.Point(0, 119)
        Me.TableLayoutPanel53.Name = "TableLayoutPanel53"
        Me.TableLayoutPanel53.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel53.RowCount = 1
        Me.TableLayoutPanel53.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel53.Size = New System.Drawing.Size(642, 31)
        Me.TableLayoutPanel53.TabIndex = 54
        '
        'TextBoxP14
        '
        Me.TextBoxP14.BackColor = System.Drawing.Color.White
        Me.TextBoxP14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP14.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP14.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP14.Location = New System.Drawing.Point(519, 2)
        Me.TextBoxP14.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP14.Name = "TextBoxP14"
        Me.TextBoxP14.ReadOnly = True
        Me.TextBoxP14.Size = New System.Drawing.Size(94, 26)
        Me.TextBoxP14.TabIndex = 1
        Me.TextBoxP14.Text = "0"
        Me.TextBoxP14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox61
        '
        Me.PictureBox61.BackgroundImage = CType(resources.GetObject("PictureBox61.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox61.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox61.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox61.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox61.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox61.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox61.Name = "PictureBox61"
        Me.PictureBox61.Size = New System.Drawing.Size(57, 29)
        Me.PictureBox61.TabIndex = 68
        Me.PictureBox61.TabStop = False
        '
        'LabelP14
        '
        Me.LabelP14.AutoSize = True
        Me.LabelP14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP14.ForeColor = System.Drawing.Color.White
        Me.LabelP14.Location = New System.Drawing.Point(61, 2)
        Me.LabelP14.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP14.Name = "LabelP14"
        Me.LabelP14.Size = New System.Drawing.Size(456, 27)
        Me.LabelP14.TabIndex = 66
        Me.LabelP14.Text = "  = формула / результат"
        Me.LabelP14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label56.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(0, 100)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(348, 19)
        Me.Label56.TabIndex = 53
        Me.Label56.Text = "3. Итого нагрузка на промежуточную опору, Н:"
    End Sub
End Class

Partial Class Механика_нагрузки
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Механика_нагрузки))
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TextBoxR12.BackColor = System.Drawing.Color.White
        Me.TextBoxR12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR12.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR12.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR12.Location = New System.Drawing.Point(765, 2)
        Me.TextBoxR12.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR12.Name = "TextBoxR12"
        Me.TextBoxR12.ReadOnly = True
        Me.TextBoxR12.Size = New System.Drawing.Size(87, 26)
        Me.TextBoxR12.TabIndex = 105
        Me.TextBoxR12.Text = "0"
        Me.TextBoxR12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxR11
        '
        Me.TextBoxR11.BackColor = System.Drawing.Color.White
        Me.TextBoxR11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR11.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR11.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR11.Location = New System.Drawing.Point(320, 2)
        Me.TextBoxR11.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR11.Name = "TextBoxR11"
        Me.TextBoxR11.ReadOnly = True
        Me.TextBoxR11.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxR11.TabIndex = 1
        Me.TextBoxR11.Text = "0"
        Me.TextBoxR11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox27
        '
        Me.PictureBox27.BackgroundImage = CType(resources.GetObject("PictureBox27.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox27.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox27.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox27.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox27.TabIndex = 68
        Me.PictureBox27.TabStop = False
        '
        'LabelR11
        '
        Me.LabelR11.AutoSize = True
        Me.LabelR11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR11.ForeColor = System.Drawing.Color.White
        Me.LabelR11.Location = New System.Drawing.Point(46, 2)
        Me.LabelR11.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR11.Name = "LabelR11"
        Me.LabelR11.Size = New System.Drawing.Size(272, 27)
        Me.LabelR11.TabIndex = 66
        Me.LabelR11.Text = "  = формула / результат"
        Me.LabelR11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelR12
        '
        Me.LabelR12.AutoSize = True
        Me.LabelR12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR12.ForeColor = System.Drawing.Color.White
        Me.LabelR12.Location = New System.Drawing.Point(491, 2)
        Me.LabelR12.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR12.Name = "LabelR12"
        Me.LabelR12.Size = New System.Drawing.Size(272, 27)
        Me.LabelR12.TabIndex = 105
        Me.LabelR12.Text = "  = формула / результат"
        Me.LabelR12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox28
        '
        Me.PictureBox28.BackgroundImage = CType(resources.GetObject("PictureBox28.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox28.Location = New System.Drawing.Point(446, 1)
        Me.PictureBox28.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(42, 29)
        Me.PictureBox28.TabIndex = 105
        Me.PictureBox28.TabStop = False
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label122.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label122.ForeColor = System.Drawing.Color.White
        Me.Label122.Location = New System.Drawing.Point(3, 453)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(746, 19)
        Me.Label122.TabIndex = 107
        Me.Label122.Text = "10. Прогиб в точке крепления проводов / Прогиб в центре тяжести надземной части ст" & _
    "ойки опоры, м:"
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel24.ColumnCount = 7
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.5!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.5!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.Label22, 3, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.TextBoxR10, 6, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.TextBoxR9, 2, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.PictureBox25, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.LabelR9, 1, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.LabelR10, 5, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.PictureBox26, 4, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(3, 422)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel24.TabIndex = 104
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(407, 2)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(38, 27)
        Me.Label22.TabIndex = 106
        Me.Label22.Text = "/"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxR10
        '
        Me.TextBoxR10.BackColor = System.Drawing.Color.White
        Me.TextBoxR10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR10.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR10.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR10.Location = New System.Drawing.Point(765, 2)
        Me.TextBoxR10.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR10.Name = "TextBoxR10"
        Me.TextBoxR10.ReadOnly = True
        Me.TextBoxR10.Size = New System.Drawing.Size(87, 26)
        Me.TextBoxR10.TabIndex = 105
        Me.TextBoxR10.Text = "0"
        Me.TextBoxR10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxR9
        '
        Me.TextBoxR9.BackColor = System.Drawing.Color.White
        Me.TextBoxR9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR9.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR9.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR9.Location = New System.Drawing.Point(320, 2)
        Me.TextBoxR9.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR9.Name = "TextBoxR9"
        Me.TextBoxR9.ReadOnly = True
        Me.TextBoxR9.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxR9.TabIndex = 1
        Me.TextBoxR9.Text = "0"
        Me.TextBoxR9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox25
        '
        Me.PictureBox25.BackgroundImage = CType(resources.GetObject("PictureBox25.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox25.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox25.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox25.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox25.TabIndex = 68
        Me.PictureBox25.TabStop = False
        '
        'LabelR9
        '
        Me.LabelR9.AutoSize = True
        Me.LabelR9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR9.ForeColor = System.Drawing.Color.White
        Me.LabelR9.Location = New System.Drawing.Point(46, 2)
        Me.LabelR9.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR9.Name = "LabelR9"
        Me.LabelR9.Size = New System.Drawing.Size(272, 27)
        Me.LabelR9.TabIndex = 66
        Me.LabelR9.Text = "  = формула / результат"
        Me.LabelR9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelR10
        '
        Me.LabelR10.AutoSize = True
        Me.LabelR10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR10.ForeColor = System.Drawing.Color.White
        Me.LabelR10.Location = New System.Drawing.Point(491, 2)
        Me.LabelR10.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR10.Name = "LabelR10"
        Me.LabelR10.Size = New System.Drawing.Size(272, 27)
        Me.LabelR10.TabIndex = 105
        Me.LabelR10.Text = "  = формула / результат"
        Me.LabelR10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox26
        '
        Me.PictureBox26.BackgroundImage = CType(resources.GetObject("PictureBox26.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox26.Location = New System.Drawing.Point(446, 1)
        Me.PictureBox26.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(42, 29)
        Me.PictureBox26.TabIndex = 105
        Me.PictureBox26.TabStop = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label115.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label115.ForeColor = System.Drawing.Color.White
        Me.Label115.Location = New System.Drawing.Point(3, 403)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(718, 19)
        Me.Label115.TabIndex = 103
        Me.Label115.Text = "9. Равнодействующая горизонтальных сил, Н / Высота точки приложения горизонтальных" & _
    " сил, м:"
        '
        'TableLayoutPanel23
        '
        Me.TableLayoutPanel23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel23.ColumnCount = 4
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.TextBoxR8, 2, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.PictureBox24, 0, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.LabelR8, 1, 0)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(3, 372)
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel23.RowCount = 1
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel23.TabIndex = 101
        '
        'TextBoxR8
        '
        Me.TextBoxR8.BackColor = System.Drawing.Color.White
        Me.TextBoxR8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR8.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR8.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR8.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxR8.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR8.Name = "TextBoxR8"
        Me.TextBoxR8.ReadOnly = True
        Me.TextBoxR8.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxR8.TabIndex = 1
        Me.TextBoxR8.Text = "0"
        Me.TextBoxR8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox24
        '
        Me.PictureBox24.BackgroundImage = CType(resources.GetObject("PictureBox24.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox24.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox24.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox24.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox24.TabIndex = 68
        Me.PictureBox24.TabStop = False
        '
        'LabelR8
        '
        Me.LabelR8.AutoSize = True
        Me.LabelR8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR8.ForeColor = System.Drawing.Color.White
        Me.LabelR8.Location = New System.Drawing.Point(46, 2)
        Me.LabelR8.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR8.Name = "LabelR8"
        Me.LabelR8.Size = New System.Drawing.Size(507, 27)
        Me.LabelR8.TabIndex = 66
        Me.LabelR8.Text = "  = формула / результат"
        Me.LabelR8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label113.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label113.ForeColor = System.Drawing.Color.White
        Me.Label113.Location = New System.Drawing.Point(3, 353)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(708, 19)
        Me.Label113.TabIndex = 100
        Me.Label113.Text = "8. Расчетный суммарный изгибающий момент, действующий на абсолютно жесткую опору," & _
    " Нм:"
        '
        'TableLayoutPanel22
        '
        Me.TableLayoutPanel22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel22.ColumnCount = 4
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel22.Controls.Add(Me.TextBoxR7, 2, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.PictureBox23, 0, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.LabelR7, 1, 0)
        Me.TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel22.Location = New System.Drawing.Point(3, 322)
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.TableLayoutPanel22.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel22.RowCount = 1
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel22.TabIndex = 97
        '
        'TextBoxR7
        '
        Me.TextBoxR7.BackColor = System.Drawing.Color.White
        Me.TextBoxR7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR7.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR7.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR7.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxR7.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR7.Name = "TextBoxR7"
        Me.TextBoxR7.ReadOnly = True
        Me.TextBoxR7.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxR7.TabIndex = 1
        Me.TextBoxR7.Text = "0"
        Me.TextBoxR7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox23
        '
        Me.PictureBox23.BackgroundImage = CType(resources.GetObject("PictureBox23.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox23.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox23.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox23.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox23.TabIndex = 68
        Me.PictureBox23.TabStop = False
        '
        'LabelR7
        '
        Me.LabelR7.AutoSize = True
        Me.LabelR7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR7.ForeColor = System.Drawing.Color.White
        Me.LabelR7.Location = New System.Drawing.Point(46, 2)
        Me.LabelR7.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR7.Name = "LabelR7"
        Me.LabelR7.Size = New System.Drawing.Size(507, 27)
        Me.LabelR7.TabIndex = 66
        Me.LabelR7.Text = "  = формула / результат"
        Me.LabelR7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label110.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label110.ForeColor = System.Drawing.Color.White
        Me.Label110.Location = New System.Drawing.Point(3, 303)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(722, 19)
        Me.Label110.TabIndex = 96
        Me.Label110.Text = "7. Расчетный суммарный вертикальный момент, действующий на абсолютно жесткую опору" & _
    ", Нм:"
        '
        'TableLayoutPanel21
        '
        Me.TableLayoutPanel21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel21.ColumnCount = 4
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.TextBoxR6, 2, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.PictureBox22, 0, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.LabelR6, 1, 0)
        Me.TableLayoutPanel21.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(3, 272)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel21.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel21.RowCount = 1
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel21.TabIndex = 87
        '
        'TextBoxR6
        '
        Me.TextBoxR6.BackColor = System.Drawing.Color.White
        Me.TextBoxR6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR6.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR6.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR6.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxR6.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR6.Name = "TextBoxR6"
        Me.TextBoxR6.ReadOnly = True
        Me.TextBoxR6.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxR6.TabIndex = 1
        Me.TextBoxR6.Text = "0"
        Me.TextBoxR6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox22
        '
        Me.PictureBox22.BackgroundImage = CType(resources.GetObject("PictureBox22.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox22.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox22.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox22.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox22.TabIndex = 68
        Me.PictureBox22.TabStop = False
        '
        'LabelR6
        '
        Me.LabelR6.AutoSize = True
        Me.LabelR6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR6.ForeColor = System.Drawing.Color.White
        Me.LabelR6.Location = New System.Drawing.Point(46, 2)
        Me.LabelR6.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR6.Name = "LabelR6"
        Me.LabelR6.Size = New System.Drawing.Size(507, 27)
        Me.LabelR6.TabIndex = 66
        Me.LabelR6.Text = "  = формула / результат"
        Me.LabelR6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label107.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label107.ForeColor = System.Drawing.Color.White
        Me.Label107.Location = New System.Drawing.Point(3, 253)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(817, 19)
        Me.Label107.TabIndex = 86
        Me.Label107.Text = "6. Расчетный суммарный горизонтальный (ветровой) момент, действующий на абсолютно " & _
    "жесткую опору, Нм:"
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel20.ColumnCount = 4
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.TextBoxR5, 2, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.PictureBox21, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.LabelR5, 1, 0)
        Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(3, 222)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel20.RowCount = 1
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel20.TabIndex = 85
        '
        'TextBoxR5
        '
        Me.TextBoxR5.BackColor = System.Drawing.Color.White
        Me.TextBoxR5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR5.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR5.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR5.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxR5.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR5.Name = "TextBoxR5"
        Me.TextBoxR5.ReadOnly = True
        Me.TextBoxR5.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxR5.TabIndex = 1
        Me.TextBoxR5.Text = "0"
        Me.TextBoxR5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox21
        '
        Me.PictureBox21.BackgroundImage = CType(resources.GetObject("PictureBox21.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox21.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox21.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox21.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox21.TabIndex = 68
        Me.PictureBox21.TabStop = False
        '
        'LabelR5
        '
        Me.LabelR5.AutoSize = True
        Me.LabelR5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR5.ForeColor = System.Drawing.Color.White
        Me.LabelR5.Location = New System.Drawing.Point(46, 2)
        Me.LabelR5.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR5.Name = "LabelR5"
        Me.LabelR5.Size = New System.Drawing.Size(507, 27)
        Me.LabelR5.TabIndex = 66
        Me.LabelR5.Text = "  = формула / результат"
        Me.LabelR5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label103.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label103.ForeColor = System.Drawing.Color.White
        Me.Label103.Location = New System.Drawing.Point(3, 203)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(859, 19)
        Me.Label103.TabIndex = 84
        Me.Label103.Text = "5. Расчетная линейная (вертикальная) гололедная нагрузка на провода, воспринимаем" & _
    "ая опорами, Н (см. ПУЭ п.2.5.65):"
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel17.ColumnCount = 4
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.ComboBoxR4, 3, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.TextBoxR4, 2, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.PictureBox18, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.LabelR4, 1, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(3, 172)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel17.TabIndex = 80
        '
        'ComboBoxR4
        '
        Me.ComboBoxR4.BackColor = System.Drawing.Color.White
        Me.ComboBoxR4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxR4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxR4.DropDownWidth = 212
        Me.ComboBoxR4.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBoxR4.ForeColor = System.Drawing.Color.Black
        Me.ComboBoxR4.FormattingEnabled = True
        Me.ComboBoxR4.Location = New System.Drawing.Point(640, 2)
        Me.ComboBoxR4.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBoxR4.Name = "ComboBoxR4"
        Me.ComboBoxR4.Size = New System.Drawing.Size(212, 27)
        Me.ComboBoxR4.TabIndex = 81
        '
        'TextBoxR4
        '
        Me.TextBoxR4.BackColor = System.Drawing.Color.White
        Me.TextBoxR4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR4.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR4.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR4.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxR4.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR4.Name = "TextBoxR4"
        Me.TextBoxR4.ReadOnly = True
        Me.TextBoxR4.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxR4.TabIndex = 1
        Me.TextBoxR4.Text = "0"
        Me.TextBoxR4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox18
        '
        Me.PictureBox18.BackgroundImage = CType(resources.GetObject("PictureBox18.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox18.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox18.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox18.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox18.TabIndex = 68
        Me.PictureBox18.TabStop = False
        '
        'LabelR4
        '
        Me.LabelR4.AutoSize = True
        Me.LabelR4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR4.ForeColor = System.Drawing.Color.White
        Me.LabelR4.Location = New System.Drawing.Point(46, 2)
        Me.LabelR4.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR4.Name = "LabelR4"
        Me.LabelR4.Size = New System.Drawing.Size(507, 27)
        Me.LabelR4.TabIndex = 66
        Me.LabelR4.Text = "  = формула / результат"
        Me.LabelR4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label100.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.White
        Me.Label100.Location = New System.Drawing.Point(3, 153)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(790, 19)
        Me.Label100.TabIndex = 79
        Me.Label100.Text = "4. Расчетная ветровая (горизонтальная) нагрузка на провода, воспринимаемая опорами" & _
    ", Н (см. ПУЭ п.2.5.62):"
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel14.ColumnCount = 4
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.TextBoxR3, 2, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.PictureBox15, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.LabelR3, 1, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 122)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel14.TabIndex = 75
        '
        'TextBoxR3
        '
        Me.TextBoxR3.BackColor = System.Drawing.Color.White
        Me.TextBoxR3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR3.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR3.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR3.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxR3.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR3.Name = "TextBoxR3"
        Me.TextBoxR3.ReadOnly = True
        Me.TextBoxR3.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxR3.TabIndex = 1
        Me.TextBoxR3.Text = "0"
        Me.TextBoxR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox15
        '
        Me.PictureBox15.BackgroundImage = CType(resources.GetObject("PictureBox15.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox15.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox15.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox15.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox15.TabIndex = 68
        Me.PictureBox15.TabStop = False
        '
        'LabelR3
        '
        Me.LabelR3.AutoSize = True
        Me.LabelR3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR3.ForeColor = System.Drawing.Color.White
        Me.LabelR3.Location = New System.Drawing.Point(46, 2)
        Me.LabelR3.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR3.Name = "LabelR3"
        Me.LabelR3.Size = New System.Drawing.Size(507, 27)
        Me.LabelR3.TabIndex = 66
        Me.LabelR3.Text = "  = формула / результат"
        Me.LabelR3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label93.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.White
        Me.Label93.Location = New System.Drawing.Point(3, 103)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(558, 19)
        Me.Label93.TabIndex = 74
        Me.Label93.Text = "3. Расчетная ветровая нагрузка на конструкцию опоры, Н (см. ПУЭ п.2.5.63):"
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel13.ColumnCount = 4
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.TextBoxR2, 2, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.PictureBox14, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.LabelR2, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 72)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel13.TabIndex = 47
        '
        'TextBoxR2
        '
        Me.TextBoxR2.BackColor = System.Drawing.Color.White
        Me.TextBoxR2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR2.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR2.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR2.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxR2.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR2.Name = "TextBoxR2"
        Me.TextBoxR2.ReadOnly = True
        Me.TextBoxR2.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxR2.TabIndex = 1
        Me.TextBoxR2.Text = "0"
        Me.TextBoxR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox14
        '
        Me.PictureBox14.BackgroundImage = CType(resources.GetObject("PictureBox14.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox14.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox14.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox14.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox14.TabIndex = 68
        Me.PictureBox14.TabStop = False
        '
        'LabelR2
        '
        Me.LabelR2.AutoSize = True
        Me.LabelR2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR2.ForeColor = System.Drawing.Color.White
        Me.LabelR2.Location = New System.Drawing.Point(46, 2)
        Me.LabelR2.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR2.Name = "LabelR2"
        Me.LabelR2.Size = New System.Drawing.Size(507, 27)
        Me.LabelR2.TabIndex = 66
        Me.LabelR2.Text = "  = формула / результат"
        Me.LabelR2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label96.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.White
        Me.Label96.Location = New System.Drawing.Point(3, 53)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(750, 19)
        Me.Label96.TabIndex = 46
        Me.Label96.Text = "2. Нормативная пульсационная составляющая ветровой нагрузки для опор до 50м, Н (с" & _
    "м. ПУЭ п.2.5.60):"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel12.ColumnCount = 4
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.TextBoxR1, 2, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.PictureBox13, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.LabelR1, 1, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 22)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel12.TabIndex = 45
        '
        'TextBoxR1
        '
        Me.TextBoxR1.BackColor = System.Drawing.Color.White
        Me.TextBoxR1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxR1.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxR1.ForeColor = System.Drawing.Color.Black
        Me.TextBoxR1.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxR1.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxR1.Name = "TextBoxR1"
        Me.TextBoxR1.ReadOnly = True
        Me.TextBoxR1.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxR1.TabIndex = 1
        Me.TextBoxR1.Text = "0"
        Me.TextBoxR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox13
        '
        Me.PictureBox13.BackgroundImage = CType(resources.GetObject("PictureBox13.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox13.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox13.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox13.TabIndex = 68
        Me.PictureBox13.TabStop = False
        '
        'LabelR1
        '
        Me.LabelR1.AutoSize = True
        Me.LabelR1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelR1.ForeColor = System.Drawing.Color.White
        Me.LabelR1.Location = New System.Drawing.Point(46, 2)
        Me.LabelR1.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelR1.Name = "LabelR1"
        Me.LabelR1.Size = New System.Drawing.Size(507, 27)
        Me.LabelR1.TabIndex = 66
        Me.LabelR1.Text = "  = формула / результат"
        Me.LabelR1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label89.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label89.ForeColor = System.Drawing.Color.White
        Me.Label89.Location = New System.Drawing.Point(3, 3)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(647, 19)
        Me.Label89.TabIndex = 44
        Me.Label89.Text = "1. Нормативная средняя составляющая ветровой нагрузки на опору, Н (см. ПУЭ п.2.5." & _
    "59):"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TabPage5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel28)
        Me.TabPage5.Controls.Add(Me.Label33)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel29)
        Me.TabPage5.Controls.Add(Me.Label35)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel30)
        Me.TabPage5.Controls.Add(Me.Label39)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel31)
        Me.TabPage5.Controls.Add(Me.Label43)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel32)
        Me.TabPage5.Controls.Add(Me.Label45)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel33)
        Me.TabPage5.Controls.Add(Me.Label47)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel34)
        Me.TabPage5.Controls.Add(Me.Label49)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel35)
        Me.TabPage5.Controls.Add(Me.Label51)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel36)
        Me.TabPage5.Controls.Add(Me.Label53)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel37)
        Me.TabPage5.Controls.Add(Me.Label55)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel38)
        Me.TabPage5.Controls.Add(Me.Label57)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel39)
        Me.TabPage5.Controls.Add(Me.Label59)
        Me.TabPage5.Location = New System.Drawing.Point(4, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(864, 618)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "    Максимальный ветер без гололёда    "
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel28.ColumnCount = 7
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.102041!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27.04082!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.20408!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.102041!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.20408!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.32653!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 1.020408!))
        Me.TableLayoutPanel28.Controls.Add(Me.Label30, 3, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.TextBoxL14, 2, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.PictureBox32, 0, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.LabelL14, 1, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.LabelREZALT2, 5, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.PictureBox33, 4, 0)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(3, 572)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel28.RowCount = 1
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel28.TabIndex = 148
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(363, 2)
        Me.Label30.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(39, 27)
        Me.Label30.TabIndex = 106
        Me.Label30.Text = "/"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxL14
        '
        Me.TextBoxL14.BackColor = System.Drawing.Color.White
        Me.TextBoxL14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL14.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL14.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL14.Location = New System.Drawing.Point(275, 2)
        Me.TextBoxL14.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL14.Name = "TextBoxL14"
        Me.TextBoxL14.ReadOnly = True
        Me.TextBoxL14.Size = New System.Drawing.Size(84, 26)
        Me.TextBoxL14.TabIndex = 1
        Me.TextBoxL14.Text = "0"
        Me.TextBoxL14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox32
        '
        Me.PictureBox32.BackgroundImage = CType(resources.GetObject("PictureBox32.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox32.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox32.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox32.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox32.TabIndex = 68
        Me.PictureBox32.TabStop = False
        '
        'LabelL14
        '
        Me.LabelL14.AutoSize = True
        Me.LabelL14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL14.ForeColor = System.Drawing.Color.White
        Me.LabelL14.Location = New System.Drawing.Point(47, 2)
        Me.LabelL14.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL14.Name = "LabelL14"
        Me.LabelL14.Size = New System.Drawing.Size(226, 27)
        Me.LabelL14.TabIndex = 66
        Me.LabelL14.Text = "  = формула / результат"
        Me.LabelL14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelREZALT2
        '
        Me.LabelREZALT2.AutoSize = True
        Me.LabelREZALT2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelREZALT2.ForeColor = System.Drawing.Color.White
        Me.LabelREZALT2.Location = New System.Drawing.Point(492, 2)
        Me.LabelREZALT2.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelREZALT2.Name = "LabelREZALT2"
        Me.LabelREZALT2.Size = New System.Drawing.Size(348, 27)
        Me.LabelREZALT2.TabIndex = 105
        Me.LabelREZALT2.Text = "  = формула / результат"
        Me.LabelREZALT2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox33
        '
        Me.PictureBox33.BackgroundImage = CType(resources.GetObject("PictureBox33.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox33.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox33.Location = New System.Drawing.Point(403, 1)
        Me.PictureBox33.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(86, 29)
        Me.PictureBox33.TabIndex = 105
        Me.PictureBox33.TabStop = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label33.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Location = New System.Drawing.Point(3, 553)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(308, 19)
        Me.Label33.TabIndex = 147
        Me.Label33.Text = "12. Суммарный изгибающий момент, Нм:"
        '
        'TableLayoutPanel29
        '
        Me.TableLayoutPanel29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel29.ColumnCount = 4
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.TextBoxL13, 2, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.PictureBox34, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.LabelL13, 1, 0)
        Me.TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel29.Location = New System.Drawing.Point(3, 522)
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel29.RowCount = 1
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel29.Size = New System.Drawing.Size(854, 31)
        Me.TableLayoutPanel29.TabIndex = 146
        '
        'TextBoxL13
        '
        Me.TextBoxL13.BackColor = System.Drawing.Color.White
        Me.TextBoxL13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxL13.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxL13.ForeColor = System.Drawing.Color.Black
        Me.TextBoxL13.Location = New System.Drawing.Point(555, 2)
        Me.TextBoxL13.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxL13.Name = "TextBoxL13"
        Me.TextBoxL13.ReadOnly = True
        Me.TextBoxL13.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxL13.TabIndex = 1
        Me.TextBoxL13.Text = "0"
        Me.TextBoxL13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox34
        '
        Me.PictureBox34.BackgroundImage = CType(resources.GetObject("PictureBox34.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox34.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox34.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox34.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox34.Name = "PictureBox34"
        Me.PictureBox34.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox34.TabIndex = 68
        Me.PictureBox34.TabStop = False
        '
        'LabelL13
        '
        Me.LabelL13.AutoSize = True
        Me.LabelL13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelL13.ForeColor = System.Drawing.Color.White
        Me.LabelL13.Location = New System.Drawing.Point(46, 2)
        Me.LabelL13.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelL13.Name = "LabelL13"
        Me.LabelL13.Size = New System.Drawing.Size(507, 27)
        Me.LabelL13.TabIndex = 66
        Me.LabelL13.Text = "  = формула / результат"
        Me.LabelL13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label35.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(3, 503)
        Me.Label35.Name = "Label35"
    End Sub

End Class

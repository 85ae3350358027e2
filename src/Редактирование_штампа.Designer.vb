Partial Public Class Редактирование_штампа
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox()
        Me.ComboBox23 = New System.Windows.Forms.ComboBox()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.ComboBox18 = New System.Windows.Forms.ComboBox()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripTextBox3 = New System.Windows.Forms.ToolStripTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton3, Me.ToolStripSplitButton1, Me.ToolStripButton5, Me.ToolStripButton4, Me.ToolStripButton2})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Записать в рамку"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Закрыть"
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Даты"
        Me.ToolStripButton4.Visible = False
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Text = "Высота текста"
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox1, Me.ToolStripTextBox2, Me.ToolStripTextBox3})
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Text = "2.5"
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Text = "3.5"
        Me.ToolStripTextBox3.Name = "ToolStripTextBox3"
        Me.ToolStripTextBox3.Text = "2.5"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1})
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Text = "Суффикс шифра"
        Me.ToolStripDropDownButton1.DropDown = Me.ContextMenuStrip1
        '
        'ContextMenuStrip1, ContextMenuStrip2
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6, Me.ToolStripMenuItem1, Me.ToolStripMenuItem5, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "Без суффикса"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = ".С"
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Text = ".ЛС"
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = ".ПЗ"
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Text = ".ВР"
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Text = ".СО"
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem13, Me.ToolStripMenuItem12, Me.ToolStripMenuItem14})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Text = "Изм."
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Text = "Зам."
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Text = "Нов."
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Text = "Всё"
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Text = "Очистить"
        '
        'Строки изменений: изм., кол.уч., лист, № док., подпись, дата
        '
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Location = New System.Drawing.Point(8, 50)
        Me.TextBox2.Size = New System.Drawing.Size(40, 20)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Location = New System.Drawing.Point(50, 50)
        Me.TextBox14.Size = New System.Drawing.Size(40, 20)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Location = New System.Drawing.Point(92, 50)
        Me.TextBox21.Size = New System.Drawing.Size(50, 20)
        Me.TextBox21.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Location = New System.Drawing.Point(144, 50)
        Me.TextBox10.Size = New System.Drawing.Size(60, 20)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Location = New System.Drawing.Point(206, 50)
        Me.ComboBox8.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox8.Items.AddRange(New Object() {"", "Да"})
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Location = New System.Drawing.Point(258, 50)
        Me.TextBox25.Size = New System.Drawing.Size(50, 20)
        Me.Button37.Name = "Button37"
        Me.Button37.Location = New System.Drawing.Point(310, 50)
        Me.Button37.Size = New System.Drawing.Size(24, 20)
        Me.Button37.Text = "X"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Location = New System.Drawing.Point(8, 74)
        Me.TextBox3.Size = New System.Drawing.Size(40, 20)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Location = New System.Drawing.Point(50, 74)
        Me.TextBox15.Size = New System.Drawing.Size(40, 20)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Location = New System.Drawing.Point(92, 74)
        Me.TextBox20.Size = New System.Drawing.Size(50, 20)
        Me.TextBox20.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Location = New System.Drawing.Point(144, 74)
        Me.TextBox9.Size = New System.Drawing.Size(60, 20)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Location = New System.Drawing.Point(206, 74)
        Me.ComboBox9.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox9.Items.AddRange(New Object() {"", "Да"})
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Location = New System.Drawing.Point(258, 74)
        Me.TextBox24.Size = New System.Drawing.Size(50, 20)
        Me.Button38.Name = "Button38"
        Me.Button38.Location = New System.Drawing.Point(310, 74)
        Me.Button38.Size = New System.Drawing.Size(24, 20)
        Me.Button38.Text = "X"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Location = New System.Drawing.Point(8, 98)
        Me.TextBox4.Size = New System.Drawing.Size(40, 20)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Location = New System.Drawing.Point(50, 98)
        Me.TextBox16.Size = New System.Drawing.Size(40, 20)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Location = New System.Drawing.Point(92, 98)
        Me.TextBox19.Size = New System.Drawing.Size(50, 20)
        Me.TextBox19.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Location = New System.Drawing.Point(144, 98)
        Me.TextBox8.Size = New System.Drawing.Size(60, 20)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Location = New System.Drawing.Point(206, 98)
        Me.ComboBox10.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox10.Items.AddRange(New Object() {"", "Да"})
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Location = New System.Drawing.Point(258, 98)
        Me.TextBox23.Size = New System.Drawing.Size(50, 20)
        Me.Button39.Name = "Button39"
        Me.Button39.Location = New System.Drawing.Point(310, 98)
        Me.Button39.Size = New System.Drawing.Size(24, 20)
        Me.Button39.Text = "X"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Location = New System.Drawing.Point(8, 122)
        Me.TextBox5.Size = New System.Drawing.Size(40, 20)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Location = New System.Drawing.Point(50, 122)
        Me.TextBox17.Size = New System.Drawing.Size(40, 20)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Location = New System.Drawing.Point(92, 122)
        Me.TextBox18.Size = New System.Drawing.Size(50, 20)
        Me.TextBox18.ContextMenuStrip = Me.ContextMenuStrip2
        ' Mono gives a text box its own edit menu, which would stand before the menu strip.
        For Each box In {TextBox18, TextBox19, TextBox20, TextBox21} : box.ContextMenu = Nothing : Next
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Location = New System.Drawing.Point(144, 122)
        Me.TextBox6.Size = New System.Drawing.Size(60, 20)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Location = New System.Drawing.Point(206, 122)
        Me.ComboBox11.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox11.Items.AddRange(New Object() {"", "Да"})
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Location = New System.Drawing.Point(258, 122)
        Me.TextBox22.Size = New System.Drawing.Size(50, 20)
        Me.Button40.Name = "Button40"
        Me.Button40.Location = New System.Drawing.Point(310, 122)
        Me.Button40.Size = New System.Drawing.Size(24, 20)
        Me.Button40.Text = "X"
        '
        'Строки подписей: должность, фамилия, подпись, дата
        '
        ' Список фамилий: инициал ("Ветров Д.") остается при своей фамилии.
        Dim fio() As String = System.Text.RegularExpressions.Regex.Split(famil, " (?!\S\.)")
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Location = New System.Drawing.Point(8, 168)
        Me.ComboBox1.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox1.Items.AddRange(New Object() {"Разраб.", "Пров.", "Т.контр.", "Н.контр.", "Утв.", "ГИП"})
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.Location = New System.Drawing.Point(100, 168)
        Me.ComboBox22.Size = New System.Drawing.Size(104, 20)
        Me.ComboBox22.Items.AddRange(fio)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Location = New System.Drawing.Point(206, 168)
        Me.ComboBox7.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox7.Items.AddRange(New Object() {"", "Да"})
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Location = New System.Drawing.Point(258, 168)
        Me.TextBox31.Size = New System.Drawing.Size(50, 20)
        Me.Button42.Name = "Button42"
        Me.Button42.Location = New System.Drawing.Point(310, 168)
        Me.Button42.Size = New System.Drawing.Size(24, 20)
        Me.Button42.Text = "X"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Location = New System.Drawing.Point(8, 192)
        Me.ComboBox2.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox2.Items.AddRange(New Object() {"Разраб.", "Пров.", "Т.контр.", "Н.контр.", "Утв.", "ГИП"})
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Location = New System.Drawing.Point(100, 192)
        Me.ComboBox21.Size = New System.Drawing.Size(104, 20)
        Me.ComboBox21.Items.AddRange(fio)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Location = New System.Drawing.Point(206, 192)
        Me.ComboBox12.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox12.Items.AddRange(New Object() {"", "Да"})
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Location = New System.Drawing.Point(258, 192)
        Me.TextBox30.Size = New System.Drawing.Size(50, 20)
        Me.Button43.Name = "Button43"
        Me.Button43.Location = New System.Drawing.Point(310, 192)
        Me.Button43.Size = New System.Drawing.Size(24, 20)
        Me.Button43.Text = "X"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Location = New System.Drawing.Point(8, 216)
        Me.ComboBox3.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox3.Items.AddRange(New Object() {"Разраб.", "Пров.", "Т.контр.", "Н.контр.", "Утв.", "ГИП"})
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Location = New System.Drawing.Point(100, 216)
        Me.ComboBox20.Size = New System.Drawing.Size(104, 20)
        Me.ComboBox20.Items.AddRange(fio)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Location = New System.Drawing.Point(206, 216)
        Me.ComboBox13.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox13.Items.AddRange(New Object() {"", "Да"})
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Location = New System.Drawing.Point(258, 216)
        Me.TextBox29.Size = New System.Drawing.Size(50, 20)
        Me.Button44.Name = "Button44"
        Me.Button44.Location = New System.Drawing.Point(310, 216)
        Me.Button44.Size = New System.Drawing.Size(24, 20)
        Me.Button44.Text = "X"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Location = New System.Drawing.Point(8, 240)
        Me.ComboBox4.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox4.Items.AddRange(New Object() {"Разраб.", "Пров.", "Т.контр.", "Н.контр.", "Утв.", "ГИП"})
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Location = New System.Drawing.Point(100, 240)
        Me.ComboBox19.Size = New System.Drawing.Size(104, 20)
        Me.ComboBox19.Items.AddRange(fio)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Location = New System.Drawing.Point(206, 240)
        Me.ComboBox14.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox14.Items.AddRange(New Object() {"", "Да"})
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Location = New System.Drawing.Point(258, 240)
        Me.TextBox28.Size = New System.Drawing.Size(50, 20)
        Me.Button45.Name = "Button45"
        Me.Button45.Location = New System.Drawing.Point(310, 240)
        Me.Button45.Size = New System.Drawing.Size(24, 20)
        Me.Button45.Text = "X"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Location = New System.Drawing.Point(8, 264)
        Me.ComboBox5.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox5.Items.AddRange(New Object() {"Разраб.", "Пров.", "Т.контр.", "Н.контр.", "Утв.", "ГИП"})
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Location = New System.Drawing.Point(100, 264)
        Me.ComboBox18.Size = New System.Drawing.Size(104, 20)
        Me.ComboBox18.Items.AddRange(fio)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Location = New System.Drawing.Point(206, 264)
        Me.ComboBox15.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox15.Items.AddRange(New Object() {"", "Да"})
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Location = New System.Drawing.Point(258, 264)
        Me.TextBox33.Size = New System.Drawing.Size(50, 20)
        Me.Button46.Name = "Button46"
        Me.Button46.Location = New System.Drawing.Point(310, 264)
        Me.Button46.Size = New System.Drawing.Size(24, 20)
        Me.Button46.Text = "X"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Location = New System.Drawing.Point(8, 288)
        Me.ComboBox6.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox6.Items.AddRange(New Object() {"Разраб.", "Пров.", "Т.контр.", "Н.контр.", "Утв.", "ГИП"})
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Location = New System.Drawing.Point(100, 288)
        Me.ComboBox17.Size = New System.Drawing.Size(104, 20)
        Me.ComboBox17.Items.AddRange(fio)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Location = New System.Drawing.Point(206, 288)
        Me.ComboBox16.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox16.Items.AddRange(New Object() {"", "Да"})
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Location = New System.Drawing.Point(258, 288)
        Me.TextBox32.Size = New System.Drawing.Size(50, 20)
        Me.Button47.Name = "Button47"
        Me.Button47.Location = New System.Drawing.Point(310, 288)
        Me.Button47.Size = New System.Drawing.Size(24, 20)
        Me.Button47.Text = "X"
        Me.Button8.Name = "Button8"
        Me.Button8.Location = New System.Drawing.Point(8, 316)
        Me.Button8.Size = New System.Drawing.Size(160, 24)
        Me.Button8.Text = "Подписи Да/нет"
        Me.Button2.Name = "Button2"
        Me.Button2.Location = New System.Drawing.Point(170, 316)
        Me.Button2.Size = New System.Drawing.Size(164, 24)
        Me.Button2.Text = "Проставить даты"
        Me.Button41.Name = "Button41"
        Me.Button41.Location = New System.Drawing.Point(310, 10)
        Me.Button41.Size = New System.Drawing.Size(24, 20)
        Me.Button41.Visible = False
        '
        'Основная надпись
        '
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Location = New System.Drawing.Point(456, 34)
        Me.TextBox39.Size = New System.Drawing.Size(250, 20)
        Me.TextBox39.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Location = New System.Drawing.Point(708, 34)
        Me.TextBox59.Size = New System.Drawing.Size(48, 20)
        Me.TextBox59.Visible = False
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Location = New System.Drawing.Point(456, 58)
        Me.RichTextBox2.Size = New System.Drawing.Size(250, 44)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.Location = New System.Drawing.Point(456, 106)
        Me.RichTextBox3.Size = New System.Drawing.Size(250, 44)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.Location = New System.Drawing.Point(456, 154)
        Me.RichTextBox4.Size = New System.Drawing.Size(250, 44)
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox23.Location = New System.Drawing.Point(710, 106)
        Me.ComboBox23.Size = New System.Drawing.Size(50, 20)
        Me.ComboBox23.Items.AddRange(New Object() {"П", "Р", "РД"})
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Location = New System.Drawing.Point(762, 106)
        Me.TextBox37.Size = New System.Drawing.Size(100, 20)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Location = New System.Drawing.Point(864, 106)
        Me.TextBox38.Size = New System.Drawing.Size(110, 20)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Location = New System.Drawing.Point(710, 130)
        Me.TextBox34.Size = New System.Drawing.Size(50, 20)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Location = New System.Drawing.Point(762, 130)
        Me.TextBox35.Size = New System.Drawing.Size(100, 20)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Location = New System.Drawing.Point(864, 130)
        Me.TextBox36.Size = New System.Drawing.Size(110, 20)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(710, 170)
        Me.TextBox1.Size = New System.Drawing.Size(50, 20)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Location = New System.Drawing.Point(762, 170)
        Me.TextBox27.Size = New System.Drawing.Size(48, 20)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Location = New System.Drawing.Point(812, 170)
        Me.TextBox42.Size = New System.Drawing.Size(50, 20)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Location = New System.Drawing.Point(710, 194)
        Me.TextBox26.Size = New System.Drawing.Size(136, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Location = New System.Drawing.Point(456, 218)
        Me.PictureBox1.Size = New System.Drawing.Size(120, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Location = New System.Drawing.Point(580, 218)
        Me.TextBox7.Size = New System.Drawing.Size(126, 20)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Location = New System.Drawing.Point(580, 242)
        Me.TextBox11.Size = New System.Drawing.Size(126, 20)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Location = New System.Drawing.Point(710, 218)
        Me.TextBox12.Size = New System.Drawing.Size(136, 20)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Location = New System.Drawing.Point(710, 242)
        Me.TextBox13.Size = New System.Drawing.Size(136, 20)
        '
        'Подписи полей: атрибут рамки (графа таблицы изменений), куда "Записать в рамку" пишет поле
        '
        For Each p As Object() In New Object()() {New Object() {"Изм.", 8, 34, 40}, New Object() {"Кол.уч.", 50, 34, 40}, New Object() {"Лист", 92, 34, 50}, New Object() {"№ док.", 144, 34, 60}, New Object() {"Подп.", 206, 34, 50}, New Object() {"Дата", 258, 34, 50},
                New Object() {"ДОЛЖНОСТЬ", 8, 150, 90}, New Object() {"ФАМИЛИЯ", 100, 150, 104}, New Object() {"Подп.", 206, 150, 50}, New Object() {"ДАТА", 258, 150, 50},
                New Object() {"НАИМЕНОВАНИЕ", 346, 34, 108}, New Object() {"ДИСЦИПЛИНА", 346, 58, 108}, New Object() {"ОБЪЕКТ", 346, 106, 108}, New Object() {"СТАДИЯ_НАИМ", 346, 154, 108},
                New Object() {"СТАДИЯ", 710, 90, 50}, New Object() {"ОБОЗНАЧЕНИЕ", 762, 90, 100}, New Object() {"ЛИСТ_СКВОЗНОЙ", 864, 90, 110}, New Object() {"ЛИСТ", 710, 154, 50}, New Object() {"ЛИСТОВ", 762, 154, 100}}
            Me.Controls.Add(New System.Windows.Forms.Label() With {.Text = p(0), .Location = New System.Drawing.Point(p(1), p(2)), .Size = New System.Drawing.Size(p(3), 16)})
        Next
        '
        'Редактирование_штампа
        '
        Me.ClientSize = New System.Drawing.Size(984, 400)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button8, Me.Button2, Me.TextBox39, Me.PictureBox1, Me.TextBox38, Me.TextBox37, Me.RichTextBox4, Me.ComboBox23, Me.TextBox36, Me.TextBox35, Me.TextBox34, Me.RichTextBox3, Me.RichTextBox2, Me.ComboBox17, Me.ComboBox18, Me.ComboBox19, Me.ComboBox20, Me.ComboBox21, Me.ComboBox22, Me.TextBox32, Me.TextBox33, Me.TextBox28, Me.TextBox29, Me.TextBox30, Me.TextBox31, Me.ComboBox16, Me.ComboBox15, Me.ComboBox14, Me.ComboBox13, Me.ComboBox12, Me.ComboBox11, Me.ComboBox10, Me.ComboBox9, Me.ComboBox8, Me.ComboBox7, Me.TextBox22, Me.TextBox23, Me.TextBox24, Me.TextBox25, Me.TextBox6, Me.TextBox8, Me.TextBox9, Me.TextBox10, Me.TextBox11, Me.TextBox12, Me.TextBox18, Me.TextBox19, Me.TextBox20, Me.TextBox21, Me.ComboBox6, Me.ComboBox5, Me.ComboBox4, Me.ComboBox3, Me.ComboBox2, Me.ComboBox1, Me.TextBox17, Me.TextBox16, Me.TextBox15, Me.TextBox14, Me.TextBox13, Me.TextBox7, Me.TextBox5, Me.TextBox4, Me.TextBox3, Me.TextBox2, Me.TextBox42, Me.TextBox27, Me.TextBox1, Me.TextBox26, Me.TextBox59, Me.Button37, Me.Button38, Me.Button39, Me.Button40, Me.Button41, Me.Button42, Me.Button43, Me.Button44, Me.Button45, Me.Button46, Me.Button47, Me.ToolStrip2, Me.ToolStrip1})
        Me.Name = "Редактирование_штампа"
        Me.Text = "Редактирование штампа"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class

Partial Public Class Form40
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripProgressBar2 = New System.Windows.Forms.ToolStripProgressBar()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem101 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripTextBox3 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStrip5 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ContextMenuStrip6 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DWGToPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ineo2804etToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KM16504etToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HP5200ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DWGToPDFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ineo2804etToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.KM16504etToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HP5200ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HPT610ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HPT6102ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DWGToPDFToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip7 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip8 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ПУСТОToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStrip9 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.CHECK = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Лист = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Вид = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НазваниеЛиста = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НомерЛиста = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НомерСтраницы = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Приложение = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Шифр = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Титул = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Том = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Стадия = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Принтер = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Подпись = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Кол = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Монохром = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.СтолбецПечать = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripSeparator3, Me.ToolStripButton6, Me.ToolStripLabel2, Me.ToolStripSeparator4, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripSeparator5, Me.ToolStripButton10, Me.ToolStripButton11, Me.ToolStripSeparator6, Me.ToolStripButton12, Me.ToolStripSeparator7, Me.ToolStripProgressBar2})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Листы"
        Me.ToolStripButton1.Visible = False
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Вид"
        Me.ToolStripButton2.Visible = False
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "Нумерация ВКЛ"
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Штамп ВКЛ"
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Text = "Печать ВКЛ"
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "Проект"
        Me.ToolStripButton6.Visible = False
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Text = "Печать в PDF"
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Text = "Стоп"
        Me.ToolStripButton8.Visible = False
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Text = "Штамп листа"
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Text = "Проверить проект"
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Text = "Бланк изменений"
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Text = "Обновить список"
        Me.ToolStripButton3.Image = My.Resources.button_ok_9181
        Me.ToolStripButton4.Image = My.Resources.button_ok_9181
        Me.ToolStripButton5.Image = My.Resources.button_ok_9181
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.ReadOnly = True
        Me.ToolStripProgressBar2.Name = "ToolStripProgressBar2"
        Me.ToolStripProgressBar2.Visible = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox1, Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Заменить Шифр у отмеченных"
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox2, Me.ToolStripMenuItem2})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Заменить Титул у отмеченных"
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox3, Me.ToolStripMenuItem3})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ToolStripTextBox3.Name = "ToolStripTextBox3"
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "Заменить Книгу у отмеченных"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem27, Me.ToolStripMenuItem28, Me.ToolStripMenuItem29, Me.ToolStripMenuItem100, Me.ToolStripMenuItem101})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Text = "Выделить всё"
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Text = "Снять выделение"
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Text = "Выделить документы"
        Me.ToolStripMenuItem100.Name = "ToolStripMenuItem100"
        Me.ToolStripMenuItem100.Text = "Выделить чертежи"
        Me.ToolStripMenuItem101.Name = "ToolStripMenuItem101"
        Me.ToolStripMenuItem101.Text = "Выделить приложения"
        '
        'ContextMenuStrip5
        '
        Me.ContextMenuStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem23})
        Me.ContextMenuStrip5.Name = "ContextMenuStrip5"
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Text = "Редактор штампа"
        '
        'ContextMenuStrip6
        '
        Me.ContextMenuStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.DWGToPDFToolStripMenuItem2, Me.ПУСТОToolStripMenuItem})
        Me.ContextMenuStrip6.Name = "ContextMenuStrip6"
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Text = "Документы"
        Me.ToolStripMenuItem5.Visible = False
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "Чертежи"
        Me.ToolStripMenuItem6.Visible = False
        Me.DWGToPDFToolStripMenuItem2.Name = "DWGToPDFToolStripMenuItem2"
        Me.DWGToPDFToolStripMenuItem2.Text = "DWG To PDF (все)"
        Me.ПУСТОToolStripMenuItem.Name = "ПУСТОToolStripMenuItem"
        Me.ПУСТОToolStripMenuItem.Text = "ПУСТО"
        '
        'ContextMenuStrip7
        '
        Me.ContextMenuStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem7})
        Me.ContextMenuStrip7.Name = "ContextMenuStrip7"
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Text = "С подписями"
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = "Без подписей"
        '
        'ContextMenuStrip8
        '
        Me.ContextMenuStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12})
        Me.ContextMenuStrip8.Name = "ContextMenuStrip8"
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Text = "1"
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Text = "2"
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Text = "3"
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Text = "4"
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Text = "5"
        '
        'ContextMenuStrip9
        '
        Me.ContextMenuStrip9.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem13, Me.ToolStripMenuItem14})
        Me.ContextMenuStrip9.Name = "ContextMenuStrip9"
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Text = "monochrome"
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Text = "Нет"
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DWGToPDFToolStripMenuItem, Me.Ineo2804etToolStripMenuItem, Me.KM16504etToolStripMenuItem, Me.HP5200ToolStripMenuItem})
        Me.DWGToPDFToolStripMenuItem.Name = "DWGToPDFToolStripMenuItem"
        Me.DWGToPDFToolStripMenuItem.Text = "DWG To PDF"
        Me.Ineo2804etToolStripMenuItem.Name = "Ineo2804etToolStripMenuItem"
        Me.Ineo2804etToolStripMenuItem.Text = "Ineo 280 (4et)"
        Me.KM16504etToolStripMenuItem.Name = "KM16504etToolStripMenuItem"
        Me.KM16504etToolStripMenuItem.Text = "KM-1650 (4et)"
        Me.HP5200ToolStripMenuItem.Name = "HP5200ToolStripMenuItem"
        Me.HP5200ToolStripMenuItem.Text = "HP-5200"
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DWGToPDFToolStripMenuItem1, Me.Ineo2804etToolStripMenuItem1, Me.KM16504etToolStripMenuItem1, Me.HP5200ToolStripMenuItem1, Me.HPT610ToolStripMenuItem1, Me.HPT6102ToolStripMenuItem1})
        Me.DWGToPDFToolStripMenuItem1.Name = "DWGToPDFToolStripMenuItem1"
        Me.DWGToPDFToolStripMenuItem1.Text = "DWG To PDF"
        Me.Ineo2804etToolStripMenuItem1.Name = "Ineo2804etToolStripMenuItem1"
        Me.Ineo2804etToolStripMenuItem1.Text = "Ineo 280 (4et)"
        Me.KM16504etToolStripMenuItem1.Name = "KM16504etToolStripMenuItem1"
        Me.KM16504etToolStripMenuItem1.Text = "KM-1650 (4et)"
        Me.HP5200ToolStripMenuItem1.Name = "HP5200ToolStripMenuItem1"
        Me.HP5200ToolStripMenuItem1.Text = "HP-5200"
        Me.HPT610ToolStripMenuItem1.Name = "HPT610ToolStripMenuItem1"
        Me.HPT610ToolStripMenuItem1.Text = "HP-T610"
        Me.HPT6102ToolStripMenuItem1.Name = "HPT6102ToolStripMenuItem1"
        Me.HPT6102ToolStripMenuItem1.Text = "HP-T610_2"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CHECK, Me.Лист, Me.Вид, Me.НазваниеЛиста, Me.НомерЛиста, Me.НомерСтраницы, Me.Приложение, Me.Шифр, Me.Титул, Me.Том, Me.Стадия, Me.Принтер, Me.Подпись, Me.Кол, Me.Монохром, Me.СтолбецПечать})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.CHECK.HeaderText = ""
        Me.CHECK.Name = "CHECK"
        Me.CHECK.ContextMenuStrip = Me.ContextMenuStrip2
        Me.Лист.HeaderText = "Лист"
        Me.Лист.Name = "Лист"
        Me.Лист.ContextMenuStrip = Me.ContextMenuStrip5
        Me.Вид.HeaderText = "Вид"
        Me.Вид.Name = "Вид"
        Me.НазваниеЛиста.HeaderText = "Название листа"
        Me.НазваниеЛиста.Name = "НазваниеЛиста"
        Me.НомерЛиста.HeaderText = "№ листа"
        Me.НомерЛиста.Name = "НомерЛиста"
        Me.НомерСтраницы.HeaderText = "№ стр."
        Me.НомерСтраницы.Name = "НомерСтраницы"
        Me.Приложение.HeaderText = "Приложение"
        Me.Приложение.Name = "Приложение"
        Me.Шифр.HeaderText = "Шифр"
        Me.Шифр.Name = "Шифр"
        Me.Титул.HeaderText = "Титул"
        Me.Титул.Name = "Титул"
        Me.Том.HeaderText = "Книга"
        Me.Том.Name = "Том"
        Me.Стадия.HeaderText = "Стадия"
        Me.Стадия.Name = "Стадия"
        Me.Принтер.HeaderText = "Принтер"
        Me.Принтер.Name = "Принтер"
        Me.Принтер.ContextMenuStrip = Me.ContextMenuStrip6
        Me.Подпись.HeaderText = "Подпись"
        Me.Подпись.Name = "Подпись"
        Me.Подпись.ContextMenuStrip = Me.ContextMenuStrip7
        Me.Кол.HeaderText = "Кол."
        Me.Кол.Name = "Кол"
        Me.Монохром.HeaderText = "Монохром"
        Me.Монохром.Name = "Монохром"
        Me.Монохром.ContextMenuStrip = Me.ContextMenuStrip9
        Me.СтолбецПечать.HeaderText = "Печать"
        Me.СтолбецПечать.Name = "СтолбецПечать"
        Me.CHECK.Width = 30
        Me.Принтер.Items.AddRange(New Object() {"", "DWG To PDF", "Ineo 280 (4et)", "KM-1650 (4et)", "HP-5200", "HP-T610", "HP-T610_2"})
        Me.Подпись.Items.AddRange(New Object() {"", "С подписями", "Без подписей"})
        Me.Монохром.Items.AddRange(New Object() {"", "monochrome", "Нет"})
        Me.Лист.ReadOnly = True
        Me.Вид.ReadOnly = True
        Me.НазваниеЛиста.ReadOnly = True
        '
        'Form40
        '
        Me.ClientSize = New System.Drawing.Size(1100, 520)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Form40"
        Me.Text = "Сборка проекта в PDF"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class

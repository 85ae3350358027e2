Imports System.Reflection

' The catalogue window (Каталог), an entry's card (Инфо) and the picker (Добавить), run on the
' default forms the program itself uses, over a copy of the shipped catalogue.
Public Class CatalogueTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_cat_" & Guid.NewGuid().ToString("N") & ".db")

    ' The program's default instance of a form (My.Forms), as its own code reaches it.
    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Dim start As TELREVAN.Первоначальная = Форма("Первоначальная")
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(Форма("Первоначальная_База"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each name In {"Инфо", "Каталог", "Добавить", "База_данных", "База_данных_поиск", "Редактор_БАЗЫ"}
            CType(Форма(name), Form).Dispose()
        Next
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
    End Sub

    ' Search: a tab lists the entries of its manufacturers whose mark or name holds the text; a
    ' chosen manufacturer lists each entry once; a voltage range holds the values between its ends.
    <Fact>
    Public Sub CatalogueFindsEntryByTextManufacturerAndVoltage()
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.TabControl1.SelectedIndex = 0
        kat.ToolStripTextBox1.Text = "анкерный"
        Assert.Equal(1, kat.DataGridView1.RowCount)
        Assert.Equal({"SO 158", "Зажим анкерный", "350"}, {kat.DataGridView1.Item(0, 0).Value, kat.DataGridView1.Item(1, 0).Value, kat.DataGridView1.Item(2, 0).Value})
        kat.ToolStripTextBox1.Text = "нет такой позиции"
        Assert.Equal(0, kat.DataGridView1.RowCount)
        kat.ToolStripTextBox1.Text = ""
        kat.ToolStripComboBox1.Text = "0,4"
        kat.FILTR()
        Assert.Equal(1, kat.DataGridView1.RowCount)
        kat.ToolStripComboBox1.Text = "110"
        kat.FILTR()
        Assert.Equal(0, kat.DataGridView1.RowCount)
        ' The catalogue tab leaves НИЛЕД to its own tab unless that maker is chosen.
        kat.ToolStripComboBox1.Text = ""
        kat.TabControl1.SelectedIndex = 2
        Assert.Equal(0, kat.DataGridView3.RowCount)
        kat.PROIZVOD = "НИЛЕД"
        kat.FILTR()
        Assert.Equal(1, kat.DataGridView3.RowCount)
        Assert.Equal({"SO 158", "НИЛЕД", "Линейная арматура"}, {kat.DataGridView3.Item(0, 0).Value, kat.DataGridView3.Item(2, 0).Value, kat.DataGridView3.Item(3, 0).Value})
    End Sub

    ' An entry whose voltage range does not read as numbers stops the search: the rows found so far
    ' are shown and counted, and the user is told.
    <Fact>
    Public Sub UnreadableVoltageRangeShowsRowsFound()
        Dim baza As TELREVAN.Первоначальная_База = Форма("Первоначальная_База")
        Dim t As DataTable = CType(baza.DataGridView2.DataSource, DataView).Table
        Dim r As DataRow = t.NewRow() : r.ItemArray = t.Rows(0).ItemArray : r(0) = 2 : r(15) = "6-10 кВ" : t.Rows.Add(r)
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.TabControl1.SelectedIndex = 0
        Using user As New Ответчик(DialogResult.OK)
            kat.ToolStripComboBox1.Text = "0,4"
            kat.FILTR()
        End Using
        Assert.True(kat.DataGridView1.Visible)
        Assert.Equal("НИЛЕД (1)", kat.TabControl1.TabPages(0).Text)
    End Sub

    ' Information: opening an entry fills its card in the rows the save reads back.
    <Fact>
    Public Sub OpeningEntryFillsCardRows()
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.TabControl1.SelectedIndex = 0
        kat.NomDGV = 0
        kat.NomKatalog = kat.NomIstochnika(0)
        kat.INFOKATALOG(kat.NomKatalog)
        Dim info As TELREVAN.Инфо = Форма("Инфо")
        Assert.Equal(14, info.DataGridView2.RowCount)
        Assert.Equal("SO 158", info.DataGridView2.Item(1, 0).Value)
        Assert.Equal("НИЛЕД", info.DataGridView2.Item(1, 2).Value)
        Assert.Equal("0,4", info.DataGridView2.Item(1, 6).Value)
        Assert.Equal("Линейная арматура", info.ComboBox1.Text)
        Assert.Equal({"Сечение", "16-95"}, {info.DataGridView1.Item(0, 0).Value, info.DataGridView1.Item(1, 0).Value})
        Assert.False(kat.ToolStrip1.Visible)
        info.Close()
        Assert.True(kat.ToolStrip1.Visible)
    End Sub

    ' Add: the picker puts the chosen entry with its quantity and unit into the card's kit.
    <Fact>
    Public Sub PickerAddsEntryToKit()
        Dim dob As TELREVAN.Добавить = Форма("Добавить")
        dob.dobavit = 100
        dob.Show()
        dob.ComboBox1.Text = "Линейная арматура"
        dob.ComboBox3.Text = "SO 158 НИЛЕД"
        Assert.Equal("Зажим анкерный", dob.TextBox4.Text)
        Assert.Equal("шт", dob.ComboBox6.Text)
        dob.TextBox5.Text = "4"
        dob.Button1.PerformClick()
        Dim info As TELREVAN.Инфо = Форма("Инфо")
        Assert.Equal(1, info.DataGridView3.RowCount)
        Assert.Equal({"SO 158 НИЛЕД", "4", "шт"}, {info.DataGridView3.Item(0, 0).Value, info.DataGridView3.Item(1, 0).Value, info.DataGridView3.Item(2, 0).Value})
    End Sub
    ' Answers the program's next message box with Yes, as a user at the screen would.
    Private Shared Sub ОтветитьДа()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   For Each b In f.Controls.OfType(Of Button)()
                                       If b.DialogResult = DialogResult.Yes OrElse b.Text.Replace("&", "") = "Yes" Then t.Stop() : b.PerformClick() : Exit Sub
                                   Next
                               Next
                           End Sub
        t.Start()
    End Sub

    ' Add and change: a new entry saved from its card reaches the catalogue file; editing it
    ' rewrites the row and marks it as changed by the user.
    <Fact>
    Public Sub SavedEntryReachesCatalogueFile()
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.TabControl1.SelectedIndex = 2
        kat.INFOKATALOG(-1)
        Dim info As TELREVAN.Инфо = Форма("Инфо")
        info.ComboBox1.Text = "Линейная арматура"
        info.DataGridView2.Item(1, 0).Value = "ПС 70"
        info.DataGridView2.Item(1, 1).Value = "Зажим поддерживающий"
        info.DataGridView2.Item(1, 2).Value = "ЗаводТест"
        info.DataGridView2.Item(1, 8).Value = "шт."
        ОтветитьДа()
        info.ToolStripButton2.PerformClick()
        Assert.Equal(1, kat.DataGridView3.RowCount)
        Dim baza As New TELREVAN.Первоначальная_База()
        Dim start As New TELREVAN.Первоначальная With {.SQLite_DB = "Data Source=" & work}
        start.Загрузка(baza)
        Assert.Equal(2, baza.DataGridView2.RowCount)
        Assert.Equal({"ПС 70", "ЗаводТест", "шт."}, {baza.DataGridView2.Item(1, 1).Value, baza.DataGridView2.Item(10, 1).Value, baza.DataGridView2.Item(13, 1).Value})
        Assert.EndsWith("^2", CStr(baza.DataGridView2.Item(21, 1).Value))
    End Sub
    ' Search: the catalogue window opens the pole search, which keeps the poles whose mark holds the
    ' text and that have one of the ticked kinds and one of the ticked voltages (П1 and the angle
    ' intermediate УП1).
    <Fact>
    Public Sub PoleSearchFiltersByMarkKindAndVoltage()
        Dim baza As TELREVAN.База_данных = Форма("База_данных")
        baza.Show()
        baza.ToolStripButton1.PerformClick()
        Dim poisk As TELREVAN.База_данных_поиск = Форма("База_данных_поиск")
        Assert.True(poisk.Visible)
        Assert.Equal(4, poisk.DataGridView1.RowCount)
        poisk.CheckBox1.Checked = True
        poisk.TextBox1.Text = "П1"
        Assert.Equal({"П1", "Промежуточная"}, {poisk.DataGridView1.Item(0, 0).Value, poisk.DataGridView1.Item(1, 0).Value})
        poisk.CheckBox11.Checked = True
        Assert.Equal(0, poisk.DataGridView1.RowCount)
        poisk.CheckBox8.Checked = True
        Assert.Equal(2, poisk.DataGridView1.RowCount)
        poisk.TextBox1.Text = "П2"
        Assert.Equal(0, poisk.DataGridView1.RowCount)
    End Sub

    ' The database editor, opened from the catalogue window, shows the projects of its own catalogue
    ' (Database1.sdf) as it opens.
    <Fact>
    Public Sub DatabaseEditorOpensWithItsProjects()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_ed_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueTests).Assembly.Location), "Database1.sdf"), Path.Combine(dir, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Dim ds As DataSet = New TELREVAN.Database1DataSet1()
        ds.Tables("Проект").Rows.Add(1, "ВЛИ-1", "Проектирование ВЛ", "0,4кВ", "1*4,5")
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ПроектTableAdapter()
        adapter.Update(ds.Tables("Проект"))
        Dim baza As TELREVAN.База_данных = Форма("База_данных")
        baza.Show()
        baza.ToolStripButton2.PerformClick()
        Dim ed As TELREVAN.Редактор_БАЗЫ = Форма("Редактор_БАЗЫ")
        Assert.True(ed.Visible)
        Assert.Equal(1, ed.DataGridView1.RowCount)
        Assert.Equal({"1", "ВЛИ-1"}, {ed.DataGridView1.Item(0, 0).Value, ed.DataGridView1.Item(2, 0).Value})
    End Sub

    ' A table loaded from an .sdf binds its photo field (byte()) in its place in the table, so the
    ' columns the comparison reads keep their indexes once the grid is shown; a photo cell holding
    ' DBNull formats as an empty image instead of stopping the painting.
    <Fact>
    Public Sub LoadedTableKeepsPhotoColumnInPlace()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_ed_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueTests).Assembly.Location), "Database1.sdf"), Path.Combine(dir, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Dim ed As TELREVAN.Редактор_БАЗЫ = Форма("Редактор_БАЗЫ")
        ed.Show()
        Dim t As New DataTable()
        For Each name In {"Номер", "Имя", "Тип", "Цепь", "Стойка", "Nст", "Hст", "gст", "Sст", "Угол"}
            t.Columns.Add(name)
        Next
        t.Columns.Add("Фото", GetType(Byte()))
        t.Columns.Add("Проект")
        t.Rows.Add("1", "П10", "Промежуточная", "1", "СВ110", "1", "", "", "", "", DBNull.Value, "ВЛ 10кВ")
        ed.DataGridView30.DataSource = t
        For i As Integer = 1 To 4
            ed.TabControl1.SelectedIndex = i
            Application.DoEvents()
        Next
        Assert.Equal({"Угол", "Фото", "Проект"}, {ed.DataGridView30.Columns(10).DataPropertyName, ed.DataGridView30.Columns(11).DataPropertyName, ed.DataGridView30.Columns(12).DataPropertyName})
        Assert.Equal("ВЛ 10кВ", ed.DataGridView30.Item(12, 0).Value)
        Assert.IsAssignableFrom(Of Drawing.Image)(ed.DataGridView30.Item(11, 0).FormattedValue)
    End Sub
End Class

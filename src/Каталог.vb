' Browses catalogue positions kept in the Первоначальная_База grids on four tabs, filtered from
' the toolbar by text, manufacturer, category, subcategory and an "own positions only" check. Load
' fills the filter lists from Первоначальная_База.DataGridView2, then every tab switch or filter
' change puts the open tab's grid into DGV and calls FILTR, and FILTRIZM adds one source row to
' DataGridView3. A double-click maps a grid row back to its source row through NomIstochnika,
' stores both indices, and INFOKATALOG fills the shared Инфо form and shows it as an owned window.
' Closing the catalogue closes every owned form with it.
Partial Public Class Каталог
    Inherits System.Windows.Forms.Form

    'Сетка открытой вкладки: DataGridView1..3 - арматура (Первоначальная_База.DataGridView2),
    'DataGridView4 - стойки (Первоначальная_База.DataGridView4).
    Public DGV As DataGridView
    'Строка позиции, открытой в Инфо: в таблице Первоначальная_База и в DGV.
    Public NomKatalog As Integer = -1
    ''' <summary>
    ''' Both stay -1 for a new position (ToolStripButton1) and are set together on a double-click
    ''' before Инфо opens, even when no source row is found.
    ''' </summary>
    Public NomDGV As Integer = -1
    'Выбранный производитель (ToolStripComboBox2).
    Public PROIZVOD As String = ""
    ''' <summary>
    ''' Captions indexed by TabControl1.SelectedIndex, so their order must match the tabs and the
    ''' grid array used to choose DGV.
    ''' </summary>
    Private ReadOnly Вкладки() As String = {"НИЛЕД", "ВК", "Каталог", "Стойки"}

    Private Sub Каталог_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A failure while reading a cell, such as Nothing in a column, ends the scan with the
        ' lists partly filled; the default texts below are set either way.
        Try
            ToolStripComboBox2.Items.Clear()
            ' The two fixed entries go in first, so the manufacturers added below follow them.
            ToolStripComboBox2.Items.AddRange(New Object() {"!Все", "!Производитель отсутствует"})
            ToolStripComboBox3.Items.Clear()
            ToolStripComboBox3.Items.Add("!Все категории")
            ToolStripComboBox4.Items.Clear()
            ToolStripComboBox4.Items.Add("!Все подкатегории")
            For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                Dim zavod As String = Первоначальная_База.DataGridView2.Item(10, i).Value.ToString
                ' НИЛЕД and ВК are left out because each has its own tab, and Contains drops any
                ' manufacturer already listed.
                If zavod <> "" And zavod <> "НИЛЕД" And zavod <> "ВК" And Not ToolStripComboBox2.Items.Contains(zavod) Then ToolStripComboBox2.Items.Add(zavod)
                Dim kat As String = Первоначальная_База.DataGridView2.Item(6, i).Value.ToString
                If kat <> "" And Not ToolStripComboBox3.Items.Contains(kat) Then ToolStripComboBox3.Items.Add(kat)
                Dim podkat As String = Первоначальная_База.DataGridView2.Item(23, i).Value.ToString
                If podkat <> "" And Not ToolStripComboBox4.Items.Contains(podkat) Then ToolStripComboBox4.Items.Add(podkat)
            Next
        Catch ex As Exception
        End Try
        ToolStripComboBox2.Text = "!Все"
        ToolStripComboBox3.Text = "!Все категории"
        ToolStripComboBox4.Text = "!Все подкатегории"
        ' The array order has to follow the tab order, and DGV must be set before FILTR runs.
        DGV = {DataGridView1, DataGridView2, DataGridView3, DataGridView4}(TabControl1.SelectedIndex)
        FILTR()
    End Sub

    ''' <summary>
    ''' Открытая карточка позиции (Инфо) закрывается вместе с окном, как окна-владельцы закрывает
    ''' Windows: Mono оставляла ее открытой без окна, и в каталоге, открытом снова, карточка не
    ''' появлялась, а панель инструментов пряталась.
    ''' </summary>
    Private Sub Каталог_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        For Each f As Form In OwnedForms
            f.Close()
        Next
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        DGV = {DataGridView1, DataGridView2, DataGridView3, DataGridView4}(TabControl1.SelectedIndex)
        FILTR()
    End Sub

    Private Sub Фильтр_Changed(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged, ToolStripComboBox1.SelectedIndexChanged,
            ToolStripComboBox2.SelectedIndexChanged, ToolStripComboBox3.SelectedIndexChanged, ToolStripComboBox4.SelectedIndexChanged, ToolStripMenuItem1.CheckedChanged
        ' Refreshed on every filter change, not only a manufacturer change, so PROIZVOD always
        ' holds the current combo text.
        PROIZVOD = ToolStripComboBox2.Text
        FILTR()
    End Sub

    ''' <summary>
    ''' Пишет в заголовок открытой вкладки число позиций в её сетке.
    ''' </summary>
    Public Sub KOLICHESTVO()
        Try
            ' Gives a caption such as "Стойки (12)"; an exception, for example with DGV still
            ' Nothing, is swallowed and the caption stays as it was.
            TabControl1.SelectedTab.Text = Вкладки(TabControl1.SelectedIndex) & " (" & DGV.RowCount & ")"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Добавляет в DataGridView3 позицию i из Первоначальная_База.DataGridView2: марка, наименование,
    ''' производитель, категория, подкатегория, напряжение, единица и в столбце 7 значок правки по
    ''' третьей части столбца 21 ("1" - отредактирована, "2" - добавлена пользователем); при
    ''' отмеченном "Только позиции пользователя" - лишь такие позиции, как на вкладке стоек.
    ''' </summary>
    Sub FILTRIZM(i As Integer)
        Dim src As DataGridView = Первоначальная_База.DataGridView2
        ' Column 21 holds code^article^mark; "123^A-5^2" gives metka(2) = "2", a user-added
        ' position. A value with fewer than three parts gets no icon and is skipped while the
        ' check is on.
        Dim metka() As String = src.Item(21, i).Value.ToString.Split("^"c)
        If ToolStripMenuItem1.Checked AndAlso Not (metka.Length = 3 AndAlso (metka(2) = "1" Or metka(2) = "2")) Then Exit Sub
        ' DataGridView3 columns run mark, name, manufacturer, category, subcategory, voltage,
        ' unit; NomIstochnika reads mark from column 0 and manufacturer from column 2.
        Dim r As Integer = DataGridView3.Rows.Add(src.Item(1, i).Value, src.Item(2, i).Value, src.Item(10, i).Value, src.Item(6, i).Value,
                                                  src.Item(23, i).Value, src.Item(15, i).Value, src.Item(13, i).Value)
        If metka.Length = 3 AndAlso metka(2) = "1" Then
            DataGridView3.Item(7, r).Value = My.Resources.Неравно
            DataGridView3.Item(7, r).ToolTipText = "Позиция отредактирована пользователем!"
        End If
        If metka.Length = 3 AndAlso metka(2) = "2" Then
            DataGridView3.Item(7, r).Value = My.Resources.Плюс
            DataGridView3.Item(7, r).ToolTipText = "Позиция добавлена пользователем!"
        End If
    End Sub

    ''' <summary>
    ''' Строка таблицы Первоначальная_База (DataGridView4 для стоек, иначе DataGridView2), которую
    ''' показывает строка row сетки DGV; -1, если её нет.
    ''' </summary>
    Public Function NomIstochnika(row As Integer) As Integer
        ' A match needs both mark and manufacturer, and the first matching source row wins if
        ' several share them.
        Dim marka As String = DGV.Item(0, row).Value.ToString
        If DGV Is DataGridView4 Then
            For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                ' For stands the manufacturer sits in column 2 of the grid and column 11 of the
                ' source.
                If Первоначальная_База.DataGridView4.Item(1, i).Value.ToString = marka And Первоначальная_База.DataGridView4.Item(11, i).Value.ToString = DGV.Item(2, row).Value.ToString Then Return i
            Next
            Return -1
        End If
        ' The first two tabs each hold one manufacturer, so it is fixed; the Каталог tab reads it
        ' from column 2 of the row.
        Dim zavod As String = If(DGV Is DataGridView1, "НИЛЕД", If(DGV Is DataGridView2, "ВК", DGV.Item(2, row).Value.ToString))
        For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
            If Первоначальная_База.DataGridView2.Item(1, i).Value.ToString = marka And Первоначальная_База.DataGridView2.Item(10, i).Value.ToString = zavod Then Return i
        Next
        Return -1
    End Function

    Private Sub DataGridView_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick,
            DataGridView2.CellDoubleClick, DataGridView3.CellDoubleClick, DataGridView4.CellDoubleClick
        ' Header cells report row -1.
        If e.RowIndex < 0 Then Exit Sub
        NomDGV = e.RowIndex
        NomKatalog = NomIstochnika(e.RowIndex)
        ' With no matching source row nothing opens, although NomDGV and NomKatalog are already
        ' updated.
        If NomKatalog >= 0 Then INFOKATALOG(NomKatalog)
    End Sub

    ''' <summary>Новая позиция: сохранение Инфо дописывает ее строку в сетку вкладки "Каталог" (или стоек), туда и переходим.</summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Switching from tab 0 or 1 raises SelectedIndexChanged, so DGV becomes DataGridView3
        ' before INFOKATALOG reads it; on the stands tab the new position becomes a stand.
        If TabControl1.SelectedIndex < 2 Then TabControl1.SelectedIndex = 2
        NomKatalog = -1
        NomDGV = -1
        INFOKATALOG(-1)
    End Sub

    ''' <summary>
    ''' Открывает Инфо для правки позиции nom или, при nom = -1, для создания новой: строки
    ''' DataGridView2 в том порядке, в каком их читает сохранение Инфо.
    ''' </summary>
    Public Sub INFOKATALOG(nom As Integer)
        Dim stoika As Boolean = DGV Is DataGridView4
        Dim src As DataGridView = If(stoika, Первоначальная_База.DataGridView4, Первоначальная_База.DataGridView2)
        ' For a new position every field reads as an empty string.
        Dim v = Function(c As Integer) If(nom < 0, "", src.Item(c, nom).Value.ToString)
        ' Picks part n of a ^-separated value: "F150^W6" with n = 1 gives "W6", and a missing part
        ' gives "".
        Dim chasti = Function(c As Integer, n As Integer)
                         Dim p() As String = v(c).Split("^"c)
                         Return If(n < p.Length, p(n), "")
                     End Function
        ' Each row is a label and its value.
        Dim stroki(,) As String
        If stoika Then
            stroki = {{"Марка стойки", v(1)}, {"Тип стойки", v(2)}, {"Длина стойки, мм", v(3)}, {"Объем стойки, м³", v(4)},
                {"Масса стойки, т", v(5)}, {"Изгибающий момент, тс·м", v(6)}, {"Морозостойкость", chasti(7, 0)},
                {"Водонепроницаемость", chasti(7, 1)}, {"ГОСТ", v(12)}, {"Завод-изготовитель", v(11)}}
        Else
            stroki = {{"Позиция, тип, марка...", v(1)}, {"Наименование", v(2)}, {"Завод-изготовитель", v(10)}, {"Назначение", v(3)},
                {"Масса, г", v(4)}, {"Нагрузка (MPH), кН", v(5)}, {"Напряжение, кВ", v(15)}, {"ГОСТ", v(12)}, {"Единица измерения", v(13)},
                {"Наименование СТО", chasti(18, 0)}, {"Расшифровка наименования СТО", chasti(18, 1)}, {"Позиция заменена на...", v(19)},
                {"Код продукции", chasti(21, 0)}, {"Артикул", chasti(21, 1)}}
        End If
        With Инфо
            .Text = If(nom < 0, "Создать позицию в каталоге", "Редактировать позицию: " & v(1))
            .DataGridView2.Rows.Clear()
            For r = 0 To stroki.GetLength(0) - 1
                .DataGridView2.Rows.Add(stroki(r, 0), stroki(r, 1))
            Next
            .DataGridView2.Columns(0).ReadOnly = True
            .DataGridView2.Columns(1).ReadOnly = False
            .DataGridView1.Rows.Clear()
            .DataGridView3.Rows.Clear()
            .ComboBox1.Enabled = True
            .ComboBox10.Enabled = True
            ' The category comes from column 10 for stands and column 6 otherwise.
            .ComboBox1.Text = v(If(stoika, 10, 6))
            .ComboBox10.Text = If(stoika, "", v(23))
            .ANALOG = If(stoika, "", v(14))
            .MAGIS = If(stoika, "", v(16))
            .OTVETV = If(stoika, "", v(17))
            .STOICA = If(stoika, "", v(22))
            ' Инфо is one shared form, so the photo state is reset on each open; otherwise the
            ' previous position's picture would carry over.
            .kartinka = ""
            .FOTO = 0
            .PictureBox1.Image = My.Resources.photo
            If Not stoika Then
                Dim nazv() As String = v(8).Split("^"c), znach() As String = v(9).Split("^"c)
                ' Property names and values are parallel ^-lists in columns 8 and 9; if their
                ' counts differ the table is left empty rather than misaligned.
                If v(8) <> "" And nazv.Length = znach.Length Then
                    For r = 0 To nazv.Length - 1
                        .DataGridView1.Rows.Add(nazv(r), znach(r))
                    Next
                End If
                If v(20) <> "" Then
                    For Each poz As String In v(20).Split("^"c)
                        Dim p() As String = poz.Split("*"c)
                        'Позиция без количества и единицы - 1 шт., как состав читает Form1.INFOKATALOG.
                        If p.Length = 1 Then .DataGridView3.Rows.Add(p(0), "1", "шт.")
                        ' "Болт*4*шт." becomes one row; entries with two parts or more than three
                        ' are dropped.
                        If p.Length = 3 Then .DataGridView3.Rows.Add(p(0), p(1), p(2))
                    Next
                End If
                'Фото читается байтами через файловую систему, как прочие файлы программы, чтобы путь с "\" открывался и под Mono.
                If v(11) <> "" AndAlso IO.File.Exists(.put & v(11)) Then
                    ' The path is .put followed by the relative name stored in column 11.
                    .PictureBox1.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(.put & v(11))))
                    .FOTO = 1
                    'Сохранение Инфо пишет столбец 11 заново из kartinka: фото позиции остаётся при правке.
                    .kartinka = .put & v(11)
                End If
            End If
            ' Stands have no properties, composition or photo, so those panels and buttons are
            ' hidden for them.
            .SplitContainer10.Panel2Collapsed = stoika
            .TableLayoutPanel2.Visible = Not stoika
            .ToolStripButton1.Visible = Not stoika
            .ToolStripButton2.Visible = True
            .ToolStripTextBox1.Visible = False
            .Button1.Visible = Not stoika
            .Button2.Visible = Not stoika
            .Button3.Visible = Not stoika
            .Button4.Visible = Not stoika
            .DataGridView1.Columns(0).ReadOnly = False
            .DataGridView1.Columns(1).ReadOnly = False
            .DataGridView1.Columns(2).Visible = True
            .DataGridView3.Columns(1).ReadOnly = False
            .DataGridView3.Columns(3).Visible = True
            .kof = 0
            ToolStrip1.Visible = False
            ' Show(Me) makes Инфо owned by this form, which lets FormClosing close it; the call
            ' does not wait for Инфо to close.
            .Show(Me)
            .Activate()
        End With
    End Sub
End Class

' Loads a SQL Server Compact file chosen by the user into five grids (DataGridView10 to
' DataGridView50), one per table. It then marks how each loaded row relates to the rows already
' shown in DataGridView1 to DataGridView5. After binding, it hides and labels columns, appends
' three image columns to each grid, numbers the rows and builds per-project lists of wires and
' supports in cell Tags. Each loaded row is looked up in the matching existing grid by a key, and
' both sides get a status Tag of "1" (same), "0" (different) or "2" (present on one side only),
' shown as an icon with black or red text. A progress bar advances one step per loaded row, and
' the block after the Завершение label restores the screen after a load, a failure or a cancel.
Imports Newtonsoft.Json
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Data.SqlServerCe
Imports System.Net.Dns
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only through form controls and the cn and Baza fields; it returns nothing and reports
    ''' failure through message boxes and ToolStripLabel1.
    ''' </summary>
    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click

        ' Errors not swallowed by one of the inner Try blocks land in the outer Catch at the end,
        ' which still falls through to Завершение.
        Try
            ' Only Yes goes on; No or Cancel leaves through Exit Try, which lands on the
            ' Завершение block, so the screen is restored just as after a load.
            Dim response As MsgBoxResult = MsgBox("Загрузить базу данных???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
                Exit Try
            End If
          
            Try
                ' A non-empty DataGridView50 means an earlier load already appended image columns.
                ' Clearing the controls and running InitializeComponent again gives the form fresh
                ' grids, so the fixed indices used below (status columns directly after each
                ' table's own columns) hold again; the load handler then runs on the rebuilt form.
                ' Any error in this step is ignored and loading goes on.
                If Me.DataGridView50.RowCount <> 0 Then
                    Me.Visible = False
                    Me.Controls.Clear()
                    Me.InitializeComponent()
                    Me.Update()
                    Me.Refresh()
                    Me.Visible = True
                    Редактор_Load(Me, New System.EventArgs())
                End If
            Catch ex As Exception

            End Try

            ' The pattern *.sdf* also lists files whose extension merely starts with sdf. The
            ' dialog opens in the База folder under the start-up folder, with no file name preset.
            OpenFileDialog1.Filter = "Файл базы данных (*.sdf*)|*.sdf*"
            OpenFileDialog1.InitialDirectory = Application.StartupPath & "\База"
            OpenFileDialog1.FileName = ""

            ' Cancelling the dialog skips straight to Завершение without touching the grids,
            ' though the rebuild above has already run by then.
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then

                ' Each combo box goes back to its first entry before it is enabled again further
                ' down.
                TabControl1.Visible = True
                ComboBox2.SelectedIndex = 0
                ComboBox21.SelectedIndex = 0
                ComboBox22.SelectedIndex = 0
                ComboBox23.SelectedIndex = 0
                ComboBox24.SelectedIndex = 0

                ' The connection string is just the chosen path, and the same path is kept in
                ' Baza. The connection is open only while the five tables are read and is closed
                ' before any grid work.
                cn = New SqlCeConnection("Data Source = " & OpenFileDialog1.FileName)
                Baza = OpenFileDialog1.FileName
                Dim cm As New SqlCeCommand
                cn.Open()

                Try
                    ' Each table goes into its own DataSet, and the grid is bound to that
                    ' DataSet's first table, so grid columns follow the table's column order;
                    ' every column index used below depends on that order. Names with spaces or
                    ' slashes need the brackets.
                    Dim da1 As New SqlCeDataAdapter("SELECT * FROM Проект", cn)
                    Dim ds1 As New DataSet
                    da1.Fill(ds1)
                    DataGridView10.DataSource = ds1.Tables(0)
                    Dim da2 As New SqlCeDataAdapter("SELECT * FROM  [Провода Zalnonix]", cn)
                    Dim ds2 As New DataSet
                    da2.Fill(ds2)
                    DataGridView20.DataSource = ds2.Tables(0)
                    Dim da3 As New SqlCeDataAdapter("SELECT * FROM  [Опора]", cn)
                    Dim ds3 As New DataSet
                    da3.Fill(ds3)
                    DataGridView30.DataSource = ds3.Tables(0)
                    Dim da4 As New SqlCeDataAdapter("SELECT * FROM  [Стойка ж/б]", cn)
                    Dim ds4 As New DataSet
                    da4.Fill(ds4)
                    DataGridView40.DataSource = ds4.Tables(0)
                    Dim da5 As New SqlCeDataAdapter("SELECT * FROM  [Каталог]", cn)
                    Dim ds5 As New DataSet
                    da5.Fill(ds5)
                    DataGridView50.DataSource = ds5.Tables(0)

                Catch ex As Exception
                    ' Any failed query, such as one against a file that lacks one of the five
                    ' tables, shows this message. The connection is then closed and GoTo jumps
                    ' straight to Завершение, skipping all column setup and comparison. Grids
                    ' filled before the failing query keep their data.
                    Try
                        MsgBox("Выберите базу данных для ЛЭП ПРО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        cn.Close()
                        GoTo Завершение
                    Catch
                    End Try
                   
                End Try
                ' From here on the data lives only in the DataSets bound to the grids; the file is
                ' not read again in this method.
                cn.Close()

                ' Each tab page from 1 to 4 is made current in turn, ending on page 4, before the
                ' grids are configured and read; TabControl2 is then put back on its first page.
                TabControl1.SelectedIndex = 1
                TabControl1.SelectedIndex = 2
                TabControl1.SelectedIndex = 3
                TabControl1.SelectedIndex = 4

                TabControl2.SelectedIndex = 0
                TabControl2.Update()

                ' The split button stays hidden during loading and comes back only at the end of a
                ' successful load.
                ToolStripSplitButton1.Visible = False

                ProgressBar1.Minimum = 0
                ' The maximum is the total row count of the five loaded grids, because each
                ' comparison loop below calls PerformStep once per row. For example, 3 projects,
                ' 10 wires, 5 supports, 4 stands and 20 catalogue items give 42, reached when the
                ' last catalogue row is checked.
                ProgressBar1.Maximum = DataGridView10.RowCount + DataGridView20.RowCount + DataGridView30.RowCount + DataGridView40.RowCount + DataGridView50.RowCount
                ProgressBar1.Value = 0
                ProgressBar1.Step = 1
                ProgressBar1.Visible = True

                ' GroupBox1 stays hidden until the Завершение block shows it again.
                GroupBox1.Visible = False
                ComboBox2.Enabled = True
                ComboBox21.Enabled = True
                ComboBox22.Enabled = True
                ComboBox23.Enabled = True
                ComboBox24.Enabled = True


                Try
                    ' Resets the grid-wide text colour; single cells are later set to red or black
                    ' by the comparison.
                    DataGridView10.DefaultCellStyle.ForeColor = Color.Black
                    DataGridView20.DefaultCellStyle.ForeColor = Color.Black
                    DataGridView30.DefaultCellStyle.ForeColor = Color.Black
                    DataGridView40.DefaultCellStyle.ForeColor = Color.Black
                    DataGridView50.DefaultCellStyle.ForeColor = Color.Black
                Catch ex As Exception
                End Try

                'Код СИНТИЗА ===========================================================================
                DataGridView10.Columns(1).Visible = False
                'Шифр проекта
                DataGridView10.Columns(2).HeaderText = "Шифр проекта"
                DataGridView10.Columns(2).ToolTipText = "Шифр типового проекта"
                DataGridView10.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Only columns 0, 2 and 4 stay visible: 0 gets row numbers later, while the hidden
                ' columns 3 and 5 still take part in the comparison with DataGridView1, and column
                ' 3 feeds the tooltip of column 2.
                DataGridView10.Columns(3).Visible = False
                'категория проекта
                DataGridView10.Columns(4).HeaderText = "Категория проекта"
                DataGridView10.Columns(4).ToolTipText = "Категория типового проекта"
                DataGridView10.Columns(4).Width = 150
                DataGridView10.Columns(5).Visible = False
                DataGridView10.Columns(6).Visible = False
                DataGridView10.Columns(7).Visible = False
                DataGridView10.Columns(8).Visible = False

                ' Columns 2 and 4 are read-only and cannot be sorted from their headers, so rows
                ' keep the order of the Проект table as read; the wire flags below refer to rows
                ' by that position.
                DataGridView10.Columns(4).ReadOnly = True
                DataGridView10.Columns(2).ReadOnly = True
                DataGridView10.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView10.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView10.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView10.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' Three image columns are appended after the table's columns 0 to 8, so they get
                ' indices 9, 10 and 11: 9 receives the status icon, 10 shows the info icon and 11
                ' the add-to-base button.
                Dim imagecolumn10 As New DataGridViewImageColumn
                With imagecolumn10
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Столбец соответствия типовому проекту!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                End With
                DataGridView10.Columns.Add(imagecolumn10)
                Dim imagecolumn11 As New DataGridViewImageColumn
                With imagecolumn11
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Информация о соответствии!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.Resources.info_8770.ToBitmap
                End With
                DataGridView10.Columns.Add(imagecolumn11)
                Dim imagecolumn12 As New DataGridViewImageColumn
                With imagecolumn12
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Добавить изменения в базу!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.Resources.button_ok_9181
                End With
                DataGridView10.Columns.Add(imagecolumn12)
                ' With NullValue cleared, a cell of the last column that holds DBNull shows no
                ' picture; the comparison sets that cell to DBNull for each project it finds in
                ' DataGridView1.
                DataGridView10.Columns(DataGridView10.ColumnCount - 1).DefaultCellStyle.NullValue = Nothing

                'провода
                DataGridView20.Columns(1).Visible = False
                'Тип провода
                DataGridView20.Columns(2).HeaderText = "Тип"
                DataGridView20.Columns(2).ToolTipText = "Тип провода"
                DataGridView20.Columns(2).Width = 130
                DataGridView20.Columns(2).ReadOnly = True
                DataGridView20.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView20.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                'Марка провода
                DataGridView20.Columns(3).HeaderText = "Марка"
                DataGridView20.Columns(3).ToolTipText = "Марка провода"
                DataGridView20.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView20.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DataGridView20.Columns(3).ReadOnly = True
                DataGridView20.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable

                ' Columns 4 to 7 and 9 to 28 are hidden, leaving 0, 2, 3 and 8 visible. The hidden
                ' ones are still read: 6 supplies the tooltip of column 3, 11 holds the
                ' per-project flags, and the rest enter the wire comparison.
                DataGridView20.Columns(4).Visible = False
                DataGridView20.Columns(5).Visible = False
                DataGridView20.Columns(6).Visible = False
                DataGridView20.Columns(7).Visible = False

                'Завод-изготовитель
                DataGridView20.Columns(8).HeaderText = "Изготовитель"
                DataGridView20.Columns(8).ToolTipText = "Завод-изготовитель"
                DataGridView20.Columns(8).Width = 230
                DataGridView20.Columns(8).ReadOnly = True
                DataGridView20.Columns(8).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView20.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                For n = 9 To 28
                    DataGridView20.Columns(n).Visible = False
                Next
                ' Appended after columns 0 to 28, these become 29 (status icon), 30 (info) and 31
                ' (add button).
                Dim imagecolumn20 As New DataGridViewImageColumn
                With imagecolumn20
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Столбец соответствия провода!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                End With
                DataGridView20.Columns.Add(imagecolumn20)
                Dim imagecolumn21 As New DataGridViewImageColumn
                With imagecolumn21
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Информация о соответствии!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.Resources.info_8770.ToBitmap
                End With
                DataGridView20.Columns.Add(imagecolumn21)
                Dim imagecolumn22 As New DataGridViewImageColumn
                With imagecolumn22
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Добавить изменения в базу!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.Resources.button_ok_9181
                End With
                DataGridView20.Columns.Add(imagecolumn22)
                DataGridView20.Columns(DataGridView20.ColumnCount - 1).DefaultCellStyle.NullValue = Nothing

                ' Wires are ordered by type before row numbers are written, so the numbers in
                ' column 0 and the order of wires inside each project's list follow this sort.
                DataGridView20.Sort(DataGridView20.Columns(2), System.ComponentModel.ListSortDirection.Ascending)

                'опоры
                DataGridView30.Columns(1).Visible = False
                'Марка опоры
                DataGridView30.Columns(2).HeaderText = "Марка"
                DataGridView30.Columns(2).ToolTipText = "Марка опоры"
                DataGridView30.Columns(2).Width = 180
                DataGridView30.Columns(2).ReadOnly = True
                DataGridView30.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView30.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                'Описание опоры
                DataGridView30.Columns(3).HeaderText = "Описание"
                DataGridView30.Columns(3).ToolTipText = "Описание опоры"
                DataGridView30.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DataGridView30.Columns(3).ReadOnly = True
                DataGridView30.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView30.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Columns 4 to 11 are hidden; column 12 holds the project code that links a
                ' support to a project row.
                For n = 4 To 11
                    DataGridView30.Columns(n).Visible = False
                Next

                'Шифр проекта опоры
                DataGridView30.Columns(12).HeaderText = "Типовой проект"
                DataGridView30.Columns(12).ToolTipText = "Типовой проект"
                DataGridView30.Columns(12).Width = 160
                DataGridView30.Columns(12).ReadOnly = True
                DataGridView30.Columns(12).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView30.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' Runs before the image columns are appended, so ColumnCount - 1 is still the
                ' table's last column (26) and the three new columns stay visible.
                For n = 13 To DataGridView30.ColumnCount - 1
                    DataGridView30.Columns(n).Visible = False
                Next

                ' Supports are ordered by project code before numbering, which also sets the order
                ' of brands in each project's support list.
                DataGridView30.Sort(DataGridView30.Columns(12), System.ComponentModel.ListSortDirection.Ascending)
                ' These become columns 27 (status), 28 (info) and 29 (add button).
                Dim imagecolumn50 As New DataGridViewImageColumn
                With imagecolumn50
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Столбец соответствия опоры!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                End With
                DataGridView30.Columns.Add(imagecolumn50)
                Dim imagecolumn51 As New DataGridViewImageColumn
                With imagecolumn51
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Информация о соответствии!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.Resources.info_8770.ToBitmap
                End With
                DataGridView30.Columns.Add(imagecolumn51)
                Dim imagecolumn52 As New DataGridViewImageColumn
                With imagecolumn52
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Добавить изменения в базу!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.Resources.button_ok_9181
                End With
                DataGridView30.Columns.Add(imagecolumn52)

                DataGridView30.Columns(DataGridView30.ColumnCount - 1).DefaultCellStyle.NullValue = Nothing
                'Стойки
                DataGridView40.Columns(1).Visible = False
                'Марка стойка
                DataGridView40.Columns(2).HeaderText = "Марка"
                DataGridView40.Columns(2).ToolTipText = "Марка стойки"
                DataGridView40.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DataGridView40.Columns(2).ReadOnly = True
                DataGridView40.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView40.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Columns 3 to 11 and 13 are hidden, leaving 0, 2 and 12 visible; column 3
                ' supplies the tooltip of column 2.
                For n = 3 To 11
                    DataGridView40.Columns(n).Visible = False
                Next

                'Завод-изготовитель стойки
                DataGridView40.Columns(12).HeaderText = "Изготовитель"
                DataGridView40.Columns(12).ToolTipText = "Завод-изготовитель"
                DataGridView40.Columns(12).Width = 250
                DataGridView40.Columns(12).ReadOnly = True
                DataGridView40.Columns(12).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView40.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                'Тип стойки
                DataGridView40.Columns(13).Visible = False

                ' Appended after columns 0 to 13, these become 14 (status), 15 (info) and 16 (add
                ' button).
                Dim imagecolumn70 As New DataGridViewImageColumn
                With imagecolumn70
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Столбец соответствия опоры!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                End With
                DataGridView40.Columns.Add(imagecolumn70)
                Dim imagecolumn71 As New DataGridViewImageColumn
                With imagecolumn71
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Информация о соответствии!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.Resources.info_8770.ToBitmap
                End With
                DataGridView40.Columns.Add(imagecolumn71)
                Dim imagecolumn72 As New DataGridViewImageColumn
                With imagecolumn72
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Добавить изменения в базу!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.Resources.button_ok_9181
                End With
                DataGridView40.Columns.Add(imagecolumn72)
                DataGridView40.Columns(DataGridView40.ColumnCount - 1).DefaultCellStyle.NullValue = Nothing

                ' Two sorts run back to back; the second, by manufacturer in column 12, gives the
                ' order the user sees and the order in which rows are numbered.
                DataGridView40.Sort(DataGridView40.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
                DataGridView40.Sort(DataGridView40.Columns(12), System.ComponentModel.ListSortDirection.Ascending)

                'Арматура
                DataGridView50.Columns(1).Visible = False
                'Марка 
                DataGridView50.Columns(2).HeaderText = "Марка"
                DataGridView50.Columns(2).ToolTipText = "Марка позиции каталога"
                DataGridView50.Columns(2).Width = 150
                DataGridView50.Columns(2).ReadOnly = True
                DataGridView50.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView50.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                'Описание  
                DataGridView50.Columns(3).HeaderText = "Описание"
                DataGridView50.Columns(3).ToolTipText = "Описание позиции каталога"
                DataGridView50.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DataGridView50.Columns(3).ReadOnly = True
                DataGridView50.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView50.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Columns 4 to 10 and 12 to 23 are hidden, leaving 2, 3 and 11 visible; the hidden
                ' ones are still part of the comparison.
                For n = 4 To 10
                    DataGridView50.Columns(n).Visible = False
                Next

                'Завод-изготовитель позиций арматуры
                DataGridView50.Columns(11).HeaderText = "Изготовитель"
                DataGridView50.Columns(11).ToolTipText = "Завод-изготовитель"
                DataGridView50.Columns(11).Width = 200
                DataGridView50.Columns(11).ReadOnly = True
                DataGridView50.Columns(11).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView50.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                For n = 12 To 23
                    DataGridView50.Columns(n).Visible = False
                Next

                ' Appended after columns 0 to 23, these become 24 (status), 25 (info) and 26 (add
                ' button).
                Dim imagecolumn100 As New DataGridViewImageColumn
                With imagecolumn100
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Столбец соответствия позиции каталога!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                End With
                DataGridView50.Columns.Add(imagecolumn100)
                Dim imagecolumn101 As New DataGridViewImageColumn
                With imagecolumn101
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Информация о соответствии!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.Resources.info_8770.ToBitmap
                End With
                DataGridView50.Columns.Add(imagecolumn101)
                Dim imagecolumn102 As New DataGridViewImageColumn
                With imagecolumn102
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Добавить изменения в базу!"
                    .Resizable = DataGridViewTriState.[False]
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.Resources.button_ok_9181
                End With
                DataGridView50.Columns.Add(imagecolumn102)

                DataGridView50.Columns(DataGridView50.ColumnCount - 1).DefaultCellStyle.NullValue = Nothing

                ' The grids are repainted after the column changes, before the row-by-row writes
                ' below.
                DataGridView10.Update()
                DataGridView20.Update()
                DataGridView30.Update()
                DataGridView40.Update()
                DataGridView50.Update()

                DataGridView10.Refresh()
                DataGridView20.Refresh()
                DataGridView30.Refresh()
                DataGridView40.Refresh()
                DataGridView50.Refresh()

                ' Column 0 of each loaded grid gets a 1-based row number as text, such as "1",
                ' "2", "3". Tags of columns 0 and 1 are reset to the empty string because the
                ' list-building loops test Tag = "" to tell a first entry from one that must be
                ' joined with "^".
                For n = 0 To DataGridView10.RowCount - 1
                    DataGridView10(0, n).Value = CStr(n + 1)
                    DataGridView10(0, n).Tag = ""
                    DataGridView10(1, n).Tag = ""
                    DataGridView10(2, n).ToolTipText = Convert.ToString(DataGridView10(3, n).Value)
                Next

                ' Wire rows get no Tag reset; the brand cell's tooltip shows hidden column 6.
                For n = 0 To DataGridView20.RowCount - 1
                    DataGridView20(0, n).Value = CStr(n + 1)
                    DataGridView20(3, n).ToolTipText = Convert.ToString(DataGridView20(6, n).Value)
                Next

                For n = 0 To DataGridView30.RowCount - 1
                    DataGridView30(0, n).Value = CStr(n + 1)
                    DataGridView30(0, n).Tag = ""
                Next

                ' The brand cell's tooltip shows hidden column 3.
                For n = 0 To DataGridView40.RowCount - 1
                    DataGridView40(0, n).Value = CStr(n + 1)
                    DataGridView40(0, n).Tag = ""
                    DataGridView40(2, n).ToolTipText = Convert.ToString(DataGridView40(3, n).Value)
                Next

                For n = 0 To DataGridView50.RowCount - 1
                    DataGridView50(0, n).Value = CStr(n + 1)
                    DataGridView50(0, n).Tag = ""
                Next

                'Составление кода СИНТИЗа
                Try
                    ' Column 11 of each wire row holds "^"-separated flags, one per project row in
                    ' DataGridView10 order. A "1" at position u adds "type#brand#maker" from
                    ' columns 2, 3 and 8 to the Tag of DataGridView10(0, u). Example: with three
                    ' projects, "0^1^1" adds the wire to rows 1 and 2. Rows whose column 11 is
                    ' empty or DBNull are skipped.
                    For a = 0 To DataGridView20.RowCount - 1


                        If Convert.ToString(DataGridView20(11, a).Value) <> "" Then

                            Dim s() As String
                            Dim s1 As String
                            s1 = DataGridView20(11, a).Value.ToString
                            s = s1.Split("^")
                            ' The flag count must equal the project count exactly, since position
                            ' u is taken as row u; for example, a four-flag value against three
                            ' projects adds this wire to no project.
                            If s.Length = DataGridView10.RowCount Then


                                For u = 0 To s.Length - 1

                                    If s(u) = "1" Then

                                        ' An empty Tag means this is the project's first wire, so
                                        ' no "^" is put in front.
                                        If DataGridView10(0, u).Tag = "" Then

                                            DataGridView10(0, u).Tag = DataGridView20(2, a).Value + "#" + DataGridView20(3, a).Value + "#" + DataGridView20(8, a).Value
                                        Else
                                            DataGridView10(0, u).Tag = DataGridView10(0, u).Tag.ToString + "^" + DataGridView20(2, a).Value + "#" + DataGridView20(3, a).Value + "#" + DataGridView20(8, a).Value

                                        End If
                                    End If

                                Next
                            End If
                        End If

                    Next
                Catch ex As Exception

                End Try

                Try

                    ' Each support whose project code (column 12) equals a project's code (column
                    ' 2) adds its brand (column 2) to that project's column 1 Tag, joined with "^"
                    ' in support order. Example: supports "A" and "B" for the same code give
                    ' "A^B". The IsDBNull tests come first, and AndAlso stops on them, so DBNull
                    ' never reaches the = comparison.
                    For y = 0 To DataGridView30.RowCount - 1
                        For u = 0 To DataGridView10.RowCount - 1
                            If Not IsDBNull(DataGridView30(12, y).Value) AndAlso Not IsDBNull(DataGridView10(2, u).Value) AndAlso DataGridView30(12, y).Value = DataGridView10(2, u).Value Then
                                If DataGridView10(1, u).Tag = "" Then

                                    DataGridView10(1, u).Tag = DataGridView30(2, y).Value
                                Else

                                    DataGridView10(1, u).Tag = DataGridView10(1, u).Tag.ToString + "^" + DataGridView30(2, y).Value
                                End If
                            End If
                        Next

                    Next
                Catch ex As Exception

                End Try

                Try
                    'проекты
                    For n = 0 To DataGridView10.RowCount - 1
                        ProgressBar1.PerformStep()
                        Dim flag As Integer = 0
                        For i1 = 0 To DataGridView1.RowCount - 1
                            ' DBNull in column 5 becomes "" so the comparison below sees text. The
                            ' step sits inside the inner loop, so it runs only when DataGridView1
                            ' has rows.
                            If DataGridView10(5, n).Value Is DBNull.Value Then DataGridView10(5, n).Value = ""
                            If DataGridView10(2, n).Value = DataGridView1(2, i1).Value Then

                                If DataGridView10(0, n).Tag = DataGridView1(0, i1).Tag And DataGridView10(1, n).Tag = DataGridView1(1, i1).Tag And DataGridView10(3, n).Value = DataGridView1(3, i1).Value And DataGridView10(4, n).Value = DataGridView1(4, i1).Value And DataGridView10(5, n).Value = DataGridView1(5, i1).Value Then

                                    DataGridView1(9, i1).Tag = "1"
                                    DataGridView10(9, n).Tag = "1"
                                    DataGridView10(9, n).Value = My.Resources.равно
                                    DataGridView10(9, n).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                    DataGridView10(11, n).Value = DBNull.Value
                                    DataGridView10(11, n).ToolTipText = ""
                                    DataGridView10(2, n).Style.ForeColor = Color.Black
                                    DataGridView10(0, n).Style.ForeColor = Color.Black
                                    DataGridView10(4, n).Style.ForeColor = Color.Black
                                Else

                                    DataGridView10(9, n).Tag = "0"
                                    DataGridView1(9, i1).Tag = "0"
                                    DataGridView10(9, n).Value = My.Resources.Неравно
                                    DataGridView10(9, n).ToolTipText = "Проекты НЕ соответствуют!!!"
                                    DataGridView10(11, n).Value = DBNull.Value
                                    DataGridView10(2, n).Style.ForeColor = Color.Red
                                    DataGridView10(0, n).Style.ForeColor = Color.Red
                                    DataGridView10(4, n).Style.ForeColor = Color.Red
                                End If

                                ' flag records that the code was found; Exit For stops the search,
                                ' so later DataGridView1 rows with the same code are not checked
                                ' against this project.
                                flag = 1
                                Exit For
                            End If
                        Next
                        ' flag still 0 means the code is not in DataGridView1, so the loaded
                        ' project is marked new with the plus icon.
                        If flag = 0 Then

                            DataGridView10(9, n).Tag = "2"
                            DataGridView10(9, n).Value = My.Resources.Плюс
                            DataGridView10(9, n).ToolTipText = "Новый типовой проект!!!"
                            DataGridView10(2, n).Style.ForeColor = Color.Red
                            DataGridView10(0, n).Style.ForeColor = Color.Red
                            DataGridView10(4, n).Style.ForeColor = Color.Red

                        End If

                    Next

                    ' Second pass over DataGridView1: rows reached above already carry "1" or "0"
                    ' and just get their icon and colour. Any other Tag, such as on a row whose
                    ' code is missing from the loaded base, becomes "2" with the plus icon, so
                    ' both sides use the same three statuses.
                    For i1 = 0 To DataGridView1.RowCount - 1
                        If DataGridView1(9, i1).Tag = "1" Then
                            DataGridView1(9, i1).Value = My.Resources.равно
                            DataGridView1(9, i1).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                            DataGridView1(2, i1).Style.ForeColor = Color.Black
                            DataGridView1(0, i1).Style.ForeColor = Color.Black
                            DataGridView1(4, i1).Style.ForeColor = Color.Black
                        ElseIf DataGridView1(9, i1).Tag = "0" Then
                            DataGridView1(9, i1).Value = My.Resources.Неравно
                            DataGridView1(9, i1).ToolTipText = "Проекты НЕ соответствуют!!!"
                            DataGridView1(2, i1).Style.ForeColor = Color.Red
                            DataGridView1(0, i1).Style.ForeColor = Color.Red
                            DataGridView1(4, i1).Style.ForeColor = Color.Red

                        Else
                            DataGridView1(9, i1).Tag = "2"
                            DataGridView1(9, i1).ToolTipText = "Новый типовой проект!!!"
                            DataGridView1(2, i1).Style.ForeColor = Color.Red
                            DataGridView1(0, i1).Style.ForeColor = Color.Red
                            DataGridView1(4, i1).Style.ForeColor = Color.Red
                            DataGridView1(9, i1).Value = My.Resources.Плюс
                        End If
                    Next


                Catch ex As Exception
                End Try

                ' The projects grid stays hidden until the Завершение block.
                DataGridView10.Visible = False
                'проводники
                Try

                    ' Wires are found by the joined text of type, brand and maker (columns 2, 3
                    ' and 8). For a found wire, the detailed check compares columns 4, 5, 6, 9 and
                    ' 12 to 28 as text. Columns 7, 10 and 11 are left out, so a difference in the
                    ' project flags of column 11 alone still counts as equal.
                    For n = 0 To DataGridView20.RowCount - 1

                        ProgressBar1.PerformStep()
                        Dim flag As Integer = 0
                        For i2 = 0 To DataGridView2.RowCount - 1
                            If DataGridView20(2, n).Value + DataGridView20(3, n).Value + DataGridView20(8, n).Value = DataGridView2(2, i2).Value + DataGridView2(3, i2).Value + DataGridView2(8, i2).Value Then

                                ' Empty (NULL) fields compare as "" text.
                                If Convert.ToString(DataGridView20(4, n).Value) = Convert.ToString(DataGridView2(4, i2).Value) And Convert.ToString(DataGridView20(5, n).Value) = Convert.ToString(DataGridView2(5, i2).Value) And Convert.ToString(DataGridView20(6, n).Value) = Convert.ToString(DataGridView2(6, i2).Value) And Convert.ToString(DataGridView20(9, n).Value) = Convert.ToString(DataGridView2(9, i2).Value) And Convert.ToString(DataGridView20(12, n).Value) = Convert.ToString(DataGridView2(12, i2).Value) And Convert.ToString(DataGridView20(13, n).Value) = Convert.ToString(DataGridView2(13, i2).Value) And Convert.ToString(DataGridView20(14, n).Value) = Convert.ToString(DataGridView2(14, i2).Value) And Convert.ToString(DataGridView20(15, n).Value) = Convert.ToString(DataGridView2(15, i2).Value) And Convert.ToString(DataGridView20(16, n).Value) = Convert.ToString(DataGridView2(16, i2).Value) And Convert.ToString(DataGridView20(17, n).Value) = Convert.ToString(DataGridView2(17, i2).Value) And Convert.ToString(DataGridView20(18, n).Value) = Convert.ToString(DataGridView2(18, i2).Value) And Convert.ToString(DataGridView20(19, n).Value) = Convert.ToString(DataGridView2(19, i2).Value) And Convert.ToString(DataGridView20(20, n).Value) = Convert.ToString(DataGridView2(20, i2).Value) And Convert.ToString(DataGridView20(21, n).Value) = Convert.ToString(DataGridView2(21, i2).Value) And Convert.ToString(DataGridView20(22, n).Value) = Convert.ToString(DataGridView2(22, i2).Value) And Convert.ToString(DataGridView20(23, n).Value) = Convert.ToString(DataGridView2(23, i2).Value) And Convert.ToString(DataGridView20(24, n).Value) = Convert.ToString(DataGridView2(24, i2).Value) And Convert.ToString(DataGridView20(25, n).Value) = Convert.ToString(DataGridView2(25, i2).Value) And Convert.ToString(DataGridView20(26, n).Value) = Convert.ToString(DataGridView2(26, i2).Value) And Convert.ToString(DataGridView20(27, n).Value) = Convert.ToString(DataGridView2(27, i2).Value) And Convert.ToString(DataGridView20(28, n).Value) = Convert.ToString(DataGridView2(28, i2).Value) Then
                                    DataGridView2(29, i2).Tag = "1"
                                    DataGridView20(29, n).Tag = "1"
                                    DataGridView20(29, n).Value = My.Resources.равно
                                    DataGridView20(29, n).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                    DataGridView20(31, n).Value = DBNull.Value

                                    DataGridView20(2, n).Style.ForeColor = Color.Black
                                    DataGridView20(0, n).Style.ForeColor = Color.Black
                                    DataGridView20(3, n).Style.ForeColor = Color.Black
                                    DataGridView20(8, n).Style.ForeColor = Color.Black


                                Else
                                    DataGridView20(29, n).Tag = "0"
                                    DataGridView2(29, i2).Tag = "0"
                                    DataGridView20(29, n).Value = My.Resources.Неравно
                                    DataGridView20(29, n).ToolTipText = "Провода НЕ соответствуют!!!"
                                    DataGridView20(31, n).Value = DBNull.Value
                                    DataGridView20(2, n).Style.ForeColor = Color.Red
                                    DataGridView20(0, n).Style.ForeColor = Color.Red
                                    DataGridView20(3, n).Style.ForeColor = Color.Red
                                    DataGridView20(8, n).Style.ForeColor = Color.Red

                                End If

                                flag = 1
                                Exit For
                            End If
                        Next
                        If flag = 0 Then
                            DataGridView20(29, n).Tag = "2"
                            DataGridView20(29, n).Value = My.Resources.Плюс
                            DataGridView20(29, n).ToolTipText = "Новый провод!!!"
                            DataGridView20(2, n).Style.ForeColor = Color.Red
                            DataGridView20(0, n).Style.ForeColor = Color.Red
                            DataGridView20(3, n).Style.ForeColor = Color.Red
                            DataGridView20(8, n).Style.ForeColor = Color.Red

                        End If
                    Next
                    ' Second pass over DataGridView2, with the same three outcomes as for
                    ' projects, using status column 29.
                    For i2 = 0 To DataGridView2.RowCount - 1
                        If DataGridView2(29, i2).Tag = "1" Then
                            DataGridView2(29, i2).Value = My.Resources.равно
                            DataGridView2(29, i2).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                            DataGridView2(2, i2).Style.ForeColor = Color.Black
                            DataGridView2(0, i2).Style.ForeColor = Color.Black
                            DataGridView2(3, i2).Style.ForeColor = Color.Black
                            DataGridView2(8, i2).Style.ForeColor = Color.Black
                        ElseIf DataGridView2(29, i2).Tag = "0" Then
                            DataGridView2(29, i2).Value = My.Resources.Неравно
                            DataGridView2(29, i2).ToolTipText = "Провода НЕ соответствуют!!!"
                            DataGridView2(2, i2).Style.ForeColor = Color.Red
                            DataGridView2(0, i2).Style.ForeColor = Color.Red
                            DataGridView2(3, i2).Style.ForeColor = Color.Red
                            DataGridView2(8, i2).Style.ForeColor = Color.Red

                        Else
                            DataGridView2(29, i2).Tag = "2"
                            DataGridView2(29, i2).ToolTipText = "Новый провод!!!"
                            DataGridView2(2, i2).Style.ForeColor = Color.Red
                            DataGridView2(0, i2).Style.ForeColor = Color.Red
                            DataGridView2(3, i2).Style.ForeColor = Color.Red
                            DataGridView2(8, i2).Style.ForeColor = Color.Red
                            DataGridView2(29, i2).Value = My.Resources.Плюс
                        End If
                    Next

                Catch ex As Exception

                End Try

                'опоры
                Try

                    ' Supports are keyed by brand plus project code (columns 2 and 12). The
                    ' detailed check compares columns 3 to 10, 13 and 15 to 22 with =; columns 11,
                    ' 14 and 23 to 26 are not compared.
                    For n = 0 To DataGridView30.RowCount - 1
                        ' DBNull in column 14 becomes "" before the search for this row starts.
                        If DataGridView30(14, n).Value Is DBNull.Value Then DataGridView30(14, n).Value = ""
                        ProgressBar1.PerformStep()
                        Dim flag As Integer = 0
                        For i3 = 0 To DataGridView3.RowCount - 1
                            If DataGridView30(2, n).Value + DataGridView30(12, n).Value = DataGridView3(2, i3).Value + DataGridView3(12, i3).Value Then


                                If DataGridView30(3, n).Value = DataGridView3(3, i3).Value And DataGridView30(4, n).Value = DataGridView3(4, i3).Value And DataGridView30(5, n).Value = DataGridView3(5, i3).Value And DataGridView30(6, n).Value = DataGridView3(6, i3).Value And DataGridView30(7, n).Value = DataGridView3(7, i3).Value And DataGridView30(8, n).Value = DataGridView3(8, i3).Value And DataGridView30(9, n).Value = DataGridView3(9, i3).Value And DataGridView30(10, n).Value = DataGridView3(10, i3).Value And DataGridView30(13, n).Value = DataGridView3(13, i3).Value And DataGridView30(15, n).Value = DataGridView3(15, i3).Value And DataGridView30(16, n).Value = DataGridView3(16, i3).Value And DataGridView30(17, n).Value = DataGridView3(17, i3).Value And DataGridView30(18, n).Value = DataGridView3(18, i3).Value And DataGridView30(19, n).Value = DataGridView3(19, i3).Value And DataGridView30(20, n).Value = DataGridView3(20, i3).Value And DataGridView30(21, n).Value = DataGridView3(21, i3).Value And DataGridView30(22, n).Value = DataGridView3(22, i3).Value Then
                                    DataGridView30(27, n).Value = My.Resources.равно
                                    DataGridView30(27, n).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                    DataGridView30(29, n).Value = DBNull.Value
                                    DataGridView3(27, i3).Tag = "1"
                                    DataGridView30(27, n).Tag = "1"

                                    DataGridView30(2, n).Style.ForeColor = Color.Black
                                    DataGridView30(0, n).Style.ForeColor = Color.Black
                                    DataGridView30(3, n).Style.ForeColor = Color.Black
                                    DataGridView30(12, n).Style.ForeColor = Color.Black
                                Else
                                    DataGridView30(27, n).Value = My.Resources.Неравно
                                    DataGridView30(27, n).ToolTipText = "Опоры НЕ соответствуют!!!"
                                    DataGridView30(29, n).Value = DBNull.Value
                                    DataGridView3(27, i3).Tag = "0"
                                    DataGridView30(27, n).Tag = "0"
                                    DataGridView30(2, n).Style.ForeColor = Color.Red
                                    DataGridView30(0, n).Style.ForeColor = Color.Red
                                    DataGridView30(3, n).Style.ForeColor = Color.Red
                                    DataGridView30(12, n).Style.ForeColor = Color.Red
                                End If


                                flag = 1
                                Exit For
                            End If
                        Next
                        If flag = 0 Then
                            DataGridView30(27, n).Tag = "2"
                            DataGridView30(27, n).Value = My.Resources.Плюс
                            DataGridView30(27, n).ToolTipText = "Новая опора!!!"
                            DataGridView30(2, n).Style.ForeColor = Color.Red
                            DataGridView30(0, n).Style.ForeColor = Color.Red
                            DataGridView30(3, n).Style.ForeColor = Color.Red
                            DataGridView30(12, n).Style.ForeColor = Color.Red

                        End If
                    Next

                    ' Second pass over DataGridView3, status column 27.
                    For i3 = 0 To DataGridView3.RowCount - 1
                        If DataGridView3(27, i3).Tag = "1" Then
                            DataGridView3(27, i3).Value = My.Resources.равно
                            DataGridView3(27, i3).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                            DataGridView3(2, i3).Style.ForeColor = Color.Black
                            DataGridView3(0, i3).Style.ForeColor = Color.Black
                            DataGridView3(3, i3).Style.ForeColor = Color.Black
                            DataGridView3(12, i3).Style.ForeColor = Color.Black
                        ElseIf DataGridView3(27, i3).Tag = "0" Then
                            DataGridView3(27, i3).Value = My.Resources.Неравно
                            DataGridView3(27, i3).ToolTipText = "Опоры НЕ соответствуют!!!"
                            DataGridView3(2, i3).Style.ForeColor = Color.Red
                            DataGridView3(0, i3).Style.ForeColor = Color.Red
                            DataGridView3(3, i3).Style.ForeColor = Color.Red
                            DataGridView3(12, i3).Style.ForeColor = Color.Red
                        Else
                            DataGridView3(27, i3).Tag = "2"
                            DataGridView3(27, i3).ToolTipText = "Новая опора!!!"
                            DataGridView3(2, i3).Style.ForeColor = Color.Red
                            DataGridView3(0, i3).Style.ForeColor = Color.Red
                            DataGridView3(3, i3).Style.ForeColor = Color.Red
                            DataGridView3(12, i3).Style.ForeColor = Color.Red

                            DataGridView3(27, i3).Value = My.Resources.Плюс
                        End If
                    Next

                Catch ex As Exception

                End Try

                'стойки
                Try


                    ' Stands are keyed by brand plus manufacturer (columns 2 and 12). The detailed
                    ' check compares columns 3 to 9, 11 and 13, leaving column 10 out.
                    For y = 0 To DataGridView40.RowCount - 1
                        ProgressBar1.PerformStep()
                        Dim flag As Integer = 0
                        For p = 0 To DataGridView4.RowCount - 1
                            If DataGridView40(2, y).Value + DataGridView40(12, y).Value = DataGridView4(2, p).Value + DataGridView4(12, p).Value Then
                                If DataGridView40(3, y).Value = DataGridView4(3, p).Value And DataGridView40(4, y).Value = DataGridView4(4, p).Value And DataGridView40(5, y).Value = DataGridView4(5, p).Value And DataGridView40(6, y).Value = DataGridView4(6, p).Value And DataGridView40(7, y).Value = DataGridView4(7, p).Value And DataGridView40(8, y).Value = DataGridView4(8, p).Value And DataGridView40(9, y).Value = DataGridView4(9, p).Value And DataGridView40(11, y).Value = DataGridView4(11, p).Value And DataGridView40(13, y).Value = DataGridView4(13, p).Value Then
                                    DataGridView4(14, p).Tag = "1"
                                    DataGridView40(14, y).Tag = "1"
                                    DataGridView40(14, y).Value = My.Resources.равно
                                    DataGridView40(14, y).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                    DataGridView40(16, y).Value = DBNull.Value

                                    DataGridView40(2, y).Style.ForeColor = Color.Black
                                    DataGridView40(0, y).Style.ForeColor = Color.Black
                                    DataGridView40(12, y).Style.ForeColor = Color.Black

                                Else
                                    DataGridView40(14, y).Tag = "0"
                                    DataGridView4(14, p).Tag = "0"
                                    DataGridView40(14, y).Value = My.Resources.Неравно
                                    DataGridView40(14, y).ToolTipText = "Стойки НЕ соответствуют!!!"
                                    DataGridView40(16, y).Value = DBNull.Value
                                    DataGridView40(2, y).Style.ForeColor = Color.Red
                                    DataGridView40(0, y).Style.ForeColor = Color.Red
                                    DataGridView40(12, y).Style.ForeColor = Color.Red
                                End If

                                flag = 1
                                Exit For
                            End If
                        Next
                        If flag = 0 Then

                            DataGridView40(14, y).Tag = "2"
                            DataGridView40(14, y).Value = My.Resources.Плюс
                            DataGridView40(14, y).ToolTipText = "Новая стойка!!!"
                            DataGridView40(2, y).Style.ForeColor = Color.Red
                            DataGridView40(0, y).Style.ForeColor = Color.Red
                            DataGridView40(12, y).Style.ForeColor = Color.Red
                        End If
                    Next

                    ' Second pass over DataGridView4, status column 14.
                    For p = 0 To DataGridView4.RowCount - 1
                        If DataGridView4(14, p).Tag = "1" Then
                            DataGridView4(14, p).Value = My.Resources.равно
                            DataGridView4(14, p).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                            DataGridView4(2, p).Style.ForeColor = Color.Black
                            DataGridView4(0, p).Style.ForeColor = Color.Black
                            DataGridView4(12, p).Style.ForeColor = Color.Black

                        ElseIf DataGridView4(14, p).Tag = "0" Then
                            DataGridView4(14, p).Value = My.Resources.Неравно
                            DataGridView4(14, p).ToolTipText = "Стойки НЕ соответствуют!!!"
                            DataGridView4(2, p).Style.ForeColor = Color.Red
                            DataGridView4(0, p).Style.ForeColor = Color.Red
                            DataGridView4(12, p).Style.ForeColor = Color.Red

                        Else
                            DataGridView4(14, p).Tag = "2"
                            DataGridView4(14, p).ToolTipText = "Новая стойка!!!"
                            DataGridView4(2, p).Style.ForeColor = Color.Red
                            DataGridView4(0, p).Style.ForeColor = Color.Red
                            DataGridView4(12, p).Style.ForeColor = Color.Red

                            DataGridView4(14, p).Value = My.Resources.Плюс
                        End If
                    Next

                Catch ex As Exception

                End Try

                'арматура
                Try
                    ' Comparing the key as text makes DBNull and an empty value equal on both
                    ' sides of the search.
                    For i4 = 0 To DataGridView50.RowCount - 1
                        ProgressBar1.PerformStep()
                        Dim flag As Integer = 0
                        For pp = 0 To DataGridView5.RowCount - 1
                            ' The key is brand and manufacturer (columns 2 and 11), each compared
                            ' on its own.
                            If Convert.ToString(DataGridView50(2, i4).Value) = Convert.ToString(DataGridView5(2, pp).Value) And Convert.ToString(DataGridView50(11, i4).Value) = Convert.ToString(DataGridView5(11, pp).Value) Then


                                ' After a key match, DBNull in columns 19 to 23 of the loaded row
                                ' becomes "" ahead of the detailed check. New items get the same
                                ' treatment further down, so a checked row ends with text in those
                                ' columns either way.
                                For uu = 19 To 23
                                    If DataGridView50(uu, i4).Value Is DBNull.Value Then DataGridView50(uu, i4).Value = ""
                                Next

                                ' Column 8 is not compared.
                                If DataGridView50(2, i4).Value = DataGridView5(2, pp).Value And DataGridView50(3, i4).Value = DataGridView5(3, pp).Value And DataGridView50(4, i4).Value = DataGridView5(4, pp).Value And DataGridView50(5, i4).Value = DataGridView5(5, pp).Value And DataGridView50(6, i4).Value = DataGridView5(6, pp).Value And DataGridView50(7, i4).Value = DataGridView5(7, pp).Value And DataGridView50(9, i4).Value = DataGridView5(9, pp).Value And DataGridView50(10, i4).Value = DataGridView5(10, pp).Value And DataGridView50(11, i4).Value = DataGridView5(11, pp).Value And DataGridView50(12, i4).Value = DataGridView5(12, pp).Value And DataGridView50(13, i4).Value = DataGridView5(13, pp).Value And DataGridView50(14, i4).Value = DataGridView5(14, pp).Value And DataGridView50(15, i4).Value = DataGridView5(15, pp).Value And DataGridView50(16, i4).Value = DataGridView5(16, pp).Value And DataGridView50(17, i4).Value = DataGridView5(17, pp).Value And DataGridView50(18, i4).Value = DataGridView5(18, pp).Value And DataGridView50(19, i4).Value = DataGridView5(19, pp).Value And DataGridView50(20, i4).Value = DataGridView5(20, pp).Value And DataGridView50(21, i4).Value = DataGridView5(21, pp).Value And DataGridView50(22, i4).Value = DataGridView5(22, pp).Value And DataGridView50(23, i4).Value = DataGridView5(23, pp).Value Then
                                    DataGridView5(24, pp).Tag = "1"
                                    DataGridView50(24, i4).Tag = "1"
                                    DataGridView50(24, i4).Value = My.Resources.равно
                                    DataGridView50(24, i4).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                    DataGridView50(26, i4).Value = DBNull.Value
                                    DataGridView50(2, i4).Style.ForeColor = Color.Black
                                    DataGridView50(3, i4).Style.ForeColor = Color.Black
                                    DataGridView50(0, i4).Style.ForeColor = Color.Black
                                    DataGridView50(11, i4).Style.ForeColor = Color.Black

                                Else
                                    DataGridView50(24, i4).Tag = "0"
                                    DataGridView5(24, pp).Tag = "0"
                                    DataGridView50(24, i4).Value = My.Resources.Неравно
                                    DataGridView50(24, i4).ToolTipText = "Позиции НЕ соответствуют!!!"
                                    DataGridView50(26, i4).Value = DBNull.Value
                                    DataGridView50(2, i4).Style.ForeColor = Color.Red
                                    DataGridView50(3, i4).Style.ForeColor = Color.Red
                                    DataGridView50(0, i4).Style.ForeColor = Color.Red
                                    DataGridView50(11, i4).Style.ForeColor = Color.Red
                                End If

                                flag = 1
                                Exit For
                            End If
                        Next
                        If flag = 0 Then
                            DataGridView50(24, i4).Tag = "2"
                            DataGridView50(24, i4).Value = My.Resources.Плюс
                            DataGridView50(24, i4).ToolTipText = "Новая позиция арматуры!!!"
                            DataGridView50(2, i4).Style.ForeColor = Color.Red
                            DataGridView50(3, i4).Style.ForeColor = Color.Red
                            DataGridView50(0, i4).Style.ForeColor = Color.Red
                            DataGridView50(11, i4).Style.ForeColor = Color.Red

                            For uu = 19 To 23
                                If DataGridView50(uu, i4).Value Is DBNull.Value Then DataGridView50(uu, i4).Value = ""
                            Next

                        End If
                    Next
                    ' Second pass over DataGridView5, status column 24.
                    For pp = 0 To DataGridView5.RowCount - 1
                        If DataGridView5(24, pp).Tag = "1" Then
                            DataGridView5(24, pp).Value = My.Resources.равно
                            DataGridView5(24, pp).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                            DataGridView5(2, pp).Style.ForeColor = Color.Black
                            DataGridView5(3, pp).Style.ForeColor = Color.Black
                            DataGridView5(0, pp).Style.ForeColor = Color.Black
                            DataGridView5(11, pp).Style.ForeColor = Color.Black

                        ElseIf DataGridView5(24, pp).Tag = "0" Then
                            DataGridView5(24, pp).Value = My.Resources.Неравно
                            DataGridView5(24, pp).ToolTipText = "Позиции НЕ соответствуют!!!"
                            DataGridView5(2, pp).Style.ForeColor = Color.Red
                            DataGridView5(3, pp).Style.ForeColor = Color.Red
                            DataGridView5(0, pp).Style.ForeColor = Color.Red
                            DataGridView5(11, pp).Style.ForeColor = Color.Red
                        Else

                            DataGridView5(24, pp).Tag = "2"
                            DataGridView5(24, pp).ToolTipText = "Новая позиция арматуры!!!"
                            DataGridView5(2, pp).Style.ForeColor = Color.Red
                            DataGridView5(3, pp).Style.ForeColor = Color.Red
                            DataGridView5(0, pp).Style.ForeColor = Color.Red
                            DataGridView5(11, pp).Style.ForeColor = Color.Red
                            DataGridView5(24, pp).Value = My.Resources.Плюс

                        End If
                    Next
                Catch ex As Exception
                End Try

                ' The status columns of the existing grids are shown only now, after the second
                ' passes gave their rows a Tag and icon.
                DataGridView5.Columns(24).Visible = True
                DataGridView4.Columns(14).Visible = True
                DataGridView3.Columns(27).Visible = True
                DataGridView2.Columns(29).Visible = True
                DataGridView1.Columns(9).Visible = True

                ToolStripLabel1.Text = "База данных ЗАГРУЖЕНА!"
                ' No cell stays selected or current in the projects grid after loading.
                DataGridView10.ClearSelection()
                DataGridView10.CurrentCell = Nothing
                Try
                    ' A short notice; any error while showing it is ignored and does not change
                    ' the load result.
                    Dim t As New ToastForm(rng.Next(2000, 2000), "База данных загружена!!!") With {.Height = rng.Next(100, 100)}
                    t.Show()
                Catch ex As Exception
                End Try

                ' Reached only on the successful path; after a failed query or an error, the split
                ' button stays hidden.
                ToolStripSplitButton1.Visible = True

            End If

        Catch ex As Exception
            ' Errors escaping the inner blocks end up here. The connection is closed if possible,
            ' the user is told the base was not loaded, the label says the same, and control falls
            ' through to Завершение.
            Try
                cn.Close()
            Catch
            End Try

            MsgBox("База данных НЕ загружена!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            ToolStripLabel1.Text = "База данных НЕ загружена!"
        End Try

Завершение:
        ' Reached after a completed load, after a declined prompt, after the GoTo from a failed
        ' query and after the outer Catch. It shows DataGridView10 again, resets and hides the
        ' progress bar and brings GroupBox1 back.
        DataGridView10.Visible = True
        ProgressBar1.Value = 0
        ProgressBar1.Visible = False
        GroupBox1.Visible = True
    End Sub


End Class

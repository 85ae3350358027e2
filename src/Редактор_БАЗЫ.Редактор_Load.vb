' Prepares the editor form when it loads: it fills five tables of Database1DataSet1 through their
' table adapters and then numbers and formats the rows of each grid. It also builds
' cross-reference strings in the Tag of DataGridView1's first two columns, using data from
' DataGridView2 and DataGridView3. Each stage sits in its own Try block, and most of those blocks
' swallow errors, so one failing stage does not stop the ones after it. Tags are cleared before
' the loops that append to them. TabControl2 is stepped through pages 1 to 4 as each grid is
' handled, and then returned to page 0.
Imports System.ComponentModel

Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox23 As System.Windows.Forms.ComboBox

#Region "БазыEXE"

    Private Sub Редактор_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            SetDoubleBuffered(DataGridView1)
            SetDoubleBuffered(DataGridView2)
            SetDoubleBuffered(DataGridView3)
            SetDoubleBuffered(DataGridView4)
            SetDoubleBuffered(DataGridView5)
            SetDoubleBuffered(DataGridView6)
            SetDoubleBuffered(DataGridView10)
            SetDoubleBuffered(DataGridView20)
            SetDoubleBuffered(DataGridView30)
            SetDoubleBuffered(DataGridView40)
            SetDoubleBuffered(DataGridView50)
            SetDoubleBuffered(DataGridView60)
        Catch ex As Exception
        End Try

        Try
            Me.ПроектTableAdapter1.Fill(Me.Database1DataSet1.Проект)
            Me.Провода_ZalnonixTableAdapter.Fill(Me.Database1DataSet1.Провода_Zalnonix)
            Me.ОпораTableAdapter.Fill(Me.Database1DataSet1.Опора)
            Me.Стойка_ж_бTableAdapter.Fill(Me.Database1DataSet1._Стойка_ж_б)
            Me.КаталогTableAdapter.Fill(Me.Database1DataSet1.Каталог)
        Catch ex As Exception
            ' The message is critical and system-modal, and afterwards the user's local
            ' application data folder is opened. Loading then goes on to the next stages.
            MsgBox("Файл базы данных Database1.sdf - повреждён или отсутствует!!!" & Chr(13) &
                   "Скопируйте сохраненную БД или восстановите см.справку!!!" & Chr(13) &
                   "Так же возможно у Вас не установлен SQL!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            System.Diagnostics.Process.Start(Application.LocalUserAppDataPath)
        End Try
        Try
            ' These share one Try, so if an earlier combo has no items and throws, the combos
            ' after it keep their current index.
            ComboBox2.SelectedIndex = 0
            ComboBox21.SelectedIndex = 0
            ComboBox22.SelectedIndex = 0
            ComboBox23.SelectedIndex = 0
            ComboBox24.SelectedIndex = 0

        Catch ex As Exception
        End Try

#Region "Table_1"

        Try
            ' Column 0 gets a 1-based row number. Both tags are reset to "" because the later
            ' loops read an empty Tag as "no entry yet" and append with "^" otherwise. The tooltip
            ' uses Convert.ToString so that a DBNull in column 3 becomes "".
            For x = 0 To DataGridView1.RowCount - 1
                DataGridView1.Item(0, x).Value = CStr(x + 1)
                DataGridView1.Item(0, x).Tag = ""
                DataGridView1.Item(1, x).Tag = ""
                DataGridView1.Item(2, x).ToolTipText = Convert.ToString(DataGridView1.Item(3, x).Value)
            Next
            DataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ComboBox1.Text = "Проектирование ВЛ"
        Catch ex As Exception
        End Try

#End Region

#Region "Table_Провода"

        Try
            TabControl2.SelectedIndex = 1
            DataGridView2.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Sorting by column 2 before numbering makes the numbers follow the sorted order. It
            ' also sets the order in which the loop below appends wire entries.
            DataGridView2.Sort(DataGridView2.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
            For x = 0 To DataGridView2.RowCount - 1
                DataGridView2.Item(0, x).Value = CStr(x + 1)
                DataGridView2.Item(0, x).Tag = "" 'Обнулить
                DataGridView2.Item(3, x).ToolTipText = Convert.ToString(DataGridView2.Item(6, x).Value)
            Next
        Catch ex As Exception 'Провода
        End Try

        Try
            For j = 0 To DataGridView2.RowCount - 1
                If Convert.ToString(DataGridView2.Item(11, j).Value) <> "" Then
                    ' Column 11 holds "^"-separated flags, one per DataGridView1 row. It is used
                    ' only when the flag count equals DataGridView1.RowCount. For example, "1^0^1"
                    ' with three rows adds this wire's column 2, 3 and 8 values, joined by "#", to
                    ' the Tag of rows 0 and 2. Several wires on one row are joined by "^".
                    Dim razb() As String = DataGridView2.Item(11, j).Value.ToString.Split("^")
                    If razb.Length = DataGridView1.RowCount Then
                        For k = 0 To razb.Length - 1
                            If razb(k) = "1" Then
                                If DataGridView1.Item(0, k).Tag = "" Then
                                    DataGridView1.Item(0, k).Tag = DataGridView2.Item(2, j).Value + "#" + DataGridView2.Item(3, j).Value + "#" + DataGridView2.Item(8, j).Value
                                Else
                                    DataGridView1.Item(0, k).Tag = DataGridView1.Item(0, k).Tag + "^" + DataGridView2.Item(2, j).Value + "#" + DataGridView2.Item(3, j).Value + "#" + DataGridView2.Item(8, j).Value
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

#End Region

#Region "Table_Опора"
        'ПРОВЕРКА ПРОВОДОВ ИЗ Table_1 В Table_2
        Try
            TabControl2.SelectedIndex = 2
            For m = 0 To DataGridView3.RowCount - 1
                For n = 0 To DataGridView1.RowCount - 1
                    ' Every DataGridView3 row is compared with every DataGridView1 row. When
                    ' column 12 equals column 2 and neither is DBNull, the column 2 value of the
                    ' DataGridView3 row is added to the column 1 Tag, with "^" between repeated
                    ' matches. This runs before DataGridView3 is sorted below, so the appended
                    ' order follows the unsorted rows.
                    If Not IsDBNull(DataGridView3.Item(12, m).Value) AndAlso Not IsDBNull(DataGridView1.Item(2, n).Value) AndAlso DataGridView3.Item(12, m).Value = DataGridView1.Item(2, n).Value Then
                        If DataGridView1.Item(1, n).Tag = "" Then
                            DataGridView1.Item(1, n).Tag = DataGridView3.Item(2, m).Value
                        Else
                            DataGridView1.Item(1, n).Tag = DataGridView1.Item(1, n).Tag.ToString + "^" + DataGridView3.Item(2, m).Value
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Try
            TabControl2.SelectedIndex = 2
            DataGridView3.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView3.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Sorting by column 12 comes before the numbering loop, so the numbers match the
            ' displayed order.
            DataGridView3.Sort(DataGridView3.Columns(12), System.ComponentModel.ListSortDirection.Ascending)
            For y = 0 To DataGridView3.RowCount - 1
                DataGridView3.Item(0, y).Value = CStr(y + 1)
                DataGridView3.Item(0, y).Tag = "" 'Обнулить
            Next
        Catch ex As Exception 'Опоры
        End Try
#End Region

#Region "Table_Ж/б"
        Try
            TabControl2.SelectedIndex = 3
            DataGridView4.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView4.Sort(DataGridView4.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
            ' The column 12 sort is applied last, so the numbering below follows it.
            DataGridView4.Sort(DataGridView4.Columns(12), System.ComponentModel.ListSortDirection.Ascending)
            For j = 0 To DataGridView4.RowCount - 1
                DataGridView4.Item(0, j).Value = CStr(j + 1)
                DataGridView4.Item(0, j).Tag = "" 'Обнулить
                DataGridView4.Item(2, j).ToolTipText = Convert.ToString(DataGridView4.Item(3, j).Value)
            Next
        Catch ex As Exception 'Стойка_ж_б
        End Try
#End Region

#Region "Table_Каталог"
        Try
            TabControl2.SelectedIndex = 4
            DataGridView5.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView5.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            For j = 0 To DataGridView5.RowCount - 1
                DataGridView5.Item(0, j).Value = CStr(j + 1)
                DataGridView5.Item(0, j).Tag = "" 'Обнулить
                Try
                    ' DBNull values in columns 19 to 23 are replaced by "". The inner Try keeps a
                    ' failure in one row from ending the loop for the remaining rows.
                    For n = 19 To 23
                        If DataGridView5.Item(n, j).Value IsNot DBNull.Value Then
                        Else
                            DataGridView5.Item(n, j).Value = ""
                        End If
                    Next
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception 'Каталог
        End Try
#End Region

        ' Returns to the first page and leaves DataGridView1 with no current cell and no selected
        ' rows.
        TabControl2.SelectedIndex = 0
        DataGridView1.CurrentCell = Nothing
        DataGridView1.ClearSelection()
    End Sub

#End Region

End Class

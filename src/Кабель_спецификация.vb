''' <summary>
''' Спецификация кабельной линии: ее позиции, ведомость объемов работ, слои, формулы и составные
''' позиции. Добавить_КЛ дописывает сюда строки; KOFSPEC говорит, куда: 3 - в формулы
''' (DataGridView100), 4 - формулы, собранные в одну составную позицию (DataGridView81), иначе - в
''' спецификацию (DataGridView3), где 1 разрешает площадь слоя.
''' </summary>
Public Class Кабель_спецификация

    Public KOFSPEC As Integer = 0

    ''' <summary>
    ''' "Добавить позицию": выбор позиции каталога для открытой вкладки - спецификация (5),
    ''' ведомость работ (8), слои (6), слои вставки (61), формулы (5, KOFSPEC 3), составные
    ''' позиции (5, KOFSPEC 4).
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim вариант As Integer = 5
        Select Case TabControl1.SelectedIndex
            Case 0 : If KOFSPEC > 1 Then KOFSPEC = 0
            Case 1 : вариант = 8
            Case 2 : вариант = 6
            Case 3 : вариант = 61
            Case 4 : KOFSPEC = 3
            Case 5 : KOFSPEC = 4
            Case Else : Exit Sub
        End Select
        Добавить_КЛ.Show()
        Добавить_КЛ.Varint = вариант
        Добавить_КЛ.ComboBox1.Items.Clear()
        Добавить_КЛ.ComboBox1.Items.Add("!Все")
        Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")
        For Each r As DataRow In Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows
            If Добавить_КЛ.ComboBox1.Items.Contains(r(3)) = False Then Добавить_КЛ.ComboBox1.Items.Add(r(3))
        Next
        Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
    End Sub

    ''' <summary>
    ''' Итоговые спецификации траншей варианта (как их собирает редактор траншеи) в спецификацию:
    ''' имя, отображение, площадь, количество, единица, объем работ, "в проект", вид позиции.
    ''' </summary>
    Public Sub ПоказатьТраншеи(траншеи As List(Of String))
        DataGridView3.Rows.Clear()
        For Each имя As String In траншеи
            Dim т As New Редактор_траншеи
            Try
                т.ComboBox1.Items.Add(имя)
                т.ComboBox1.SelectedItem = имя
                For i = 0 To т.DataGridView2.RowCount - 1
                    DataGridView3.Rows.Add()
                    Dim n As Integer = DataGridView3.RowCount - 1
                    DataGridView3.Item(0, n).Value = CStr(n + 1)
                    For k = 1 To 8
                        DataGridView3.Item(k, n).Value = т.DataGridView2.Item(k, i).Value
                    Next
                    DataGridView3.Item(13, n).Value = т.DataGridView2.Item(10, i).Value
                Next
            Finally
                т.Dispose()
            End Try
        Next
        KOFSPEC = 1
        TabControl1.SelectedIndex = 0
    End Sub
End Class

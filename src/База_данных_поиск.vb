Partial Public Class База_данных_поиск
    Inherits System.Windows.Forms.Form

    'Флажки 1-7 - тип опоры, 8-13 - напряжение линии (столбец Проект; перед ним не цифра, чтобы "10кВ" не находил "110кВ").
    Private Shared ReadOnly Флажки() As String = {"Промежуточная", "Анкерная", "Угловая", "Концевая", "Ответвительная", "Переходная",
        "Кабельная", "0,4кВ", "6кВ", "10кВ", "20кВ", "35кВ", "110кВ"}
    'Столбцы опоры (Первоначальная_База.DataGridView3), по которым отбирают ComboBox1..5.
    Private Shared ReadOnly Столбцы() As Integer = {2, 3, 11, 15, 17}

    Private Sub База_данных_поиск_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim spiski() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5}
            For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                For n = 0 To 4
                    Dim v As String = Первоначальная_База.DataGridView3.Item(Столбцы(n), i).Value.ToString
                    If v <> "" And Not spiski(n).Items.Contains(v) Then spiski(n).Items.Add(v)
                Next
            Next
        Catch ex As Exception
        End Try
        FILTR()
    End Sub

    ''' <summary>
    ''' Собирает в DataGridView1 опоры, чья марка содержит TextBox1, чьи столбцы Тип, Цепь, Проект,
    ''' Оттяжка и Провод равны выбранным в ComboBox1..5, чей список стоек содержит марку из
    ''' ComboBox20, и в которых есть хотя бы один из отмеченных типов и одно из напряжений.
    ''' </summary>
    Public Sub FILTR()
        Dim spiski() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5}
        Dim flazhki() As CheckBox = {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7,
            CheckBox8, CheckBox9, CheckBox10, CheckBox11, CheckBox12, CheckBox13}
        DataGridView1.Rows.Clear()
        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
            Dim op As DataGridViewRow = Первоначальная_База.DataGridView3.Rows(i)
            Dim imya As String = op.Cells(1).Value.ToString
            Dim podhodit As Boolean = imya.ToLower.Contains(TextBox1.Text.ToLower)
            For n = 0 To 4
                If spiski(n).Text <> "" And op.Cells(Столбцы(n)).Value.ToString <> spiski(n).Text Then podhodit = False
            Next
            If ComboBox20.Text <> "" And Not op.Cells(4).Value.ToString.Contains(ComboBox20.Text) Then podhodit = False
            For Each gruppa As Integer() In {New Integer() {0, 6}, New Integer() {7, 12}}
                Dim otmecheno As Boolean = False, est As Boolean = False
                For n = gruppa(0) To gruppa(1)
                    If flazhki(n).Checked Then
                        otmecheno = True
                        If op.Cells(2).Value.ToString.ToLower.Contains(Флажки(n).ToLower) Or System.Text.RegularExpressions.Regex.IsMatch(op.Cells(11).Value.ToString, "(?<![0-9,])" & Флажки(n)) Then est = True
                    End If
                Next
                If otmecheno And Not est Then podhodit = False
            Next
            If podhodit Then DataGridView1.Rows.Add(imya, op.Cells(2).Value, op.Cells(11).Value)
        Next
    End Sub
End Class

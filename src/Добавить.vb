Partial Public Class Добавить
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' При каждом показе заново собирает категории (столбец 6 арматуры и, в режимах со стойками,
    ''' столбец DISTANCE стоек) и выбирает ту, что вызвавшая форма уже вписала в ComboBox1.
    ''' </summary>
    Private Sub Добавить_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        Try
            Dim vibor As String = ComboBox1.Text
            ComboBox1.Items.Clear()
            ComboBox1.Items.Add("!Все")
            If dobavit = 2 Or dobavit = 20 Or dobavit = 130 Or dobavit = 500 Then ComboBox1.Items.Add("Кабельно-проводниковая продукция")
            For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                Dim kat As String = Первоначальная_База.DataGridView2.Item(6, i).Value.ToString
                If kat <> "" And Not ComboBox1.Items.Contains(kat) Then ComboBox1.Items.Add(kat)
            Next
            'Стойки подбирают только режимы, читающие DataGridView4 (см. ComboBox1_SelectedIndexChanged).
            If dobavit = 2 Or dobavit = 20 Or dobavit = 130 Or dobavit = 500 Or dobavit = 3 Then
                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                    Dim kat As String = Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value.ToString
                    If kat <> "" And Not ComboBox1.Items.Contains(kat) Then ComboBox1.Items.Add(kat)
                Next
            End If
            ComboBox1.SelectedIndex = Math.Max(0, ComboBox1.Items.IndexOf(vibor))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Добавляет выбранную позицию (ComboBox3: "марка производитель"), её количество и единицу.
    ''' Для Инфо (dobavit 100) это строка состава комплекта.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            If TextBox4.Text = "" Then
                MsgBox("Выберите позицию из каталога!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            If dobavit = 100 Then
                Инфо.DataGridView3.Rows.Add(ComboBox3.Text, TextBox5.Text, ComboBox6.Text)
                Инфо.GroupBox1.Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Добавить_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Расчеты (Form2) запрещают себя, пока открыто это окно.
        For Each f As Form In Application.OpenForms
            If f.Name = "Form2" Then f.Enabled = True
        Next
    End Sub
End Class

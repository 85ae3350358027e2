Imports System.Linq
Imports System.Data.SqlServerCe

Public Class Пролет

    Public nomer As Integer
    Const TopMostMsg As Integer = 4096
    Dim rng As New Random

    Private Sub Кабель_редактор1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If e.CloseReason = CloseReason.UserClosing And Form2.ZACRIT = 0 Then
                Form2.Enabled = True
                Me.Hide()
                e.Cancel = True
            End If
            If Form2.ZACRIT = 1 Then e.Cancel = False
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Пролет_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ComboBox1.Items.Clear()
            For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                ComboBox1.Items.Add(Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Try
            If TextBox1.Text = "0" Or TextBox1.Text = "" Then
                MsgBox("Установите длину пролёта!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            If ComboBox1.Text = "" Then
                MsgBox("Выберите марку провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If ComboBox2.SelectedIndex > 0 Then
                If TextBox2.Text = "0" Or TextBox2.Text = "" Then
                    MsgBox("Нагрузка не может быть нулевой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox3.Text = "0" Or TextBox3.Text = "" Then
                    MsgBox("Установите коэффициент мощности!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            End If
            If ComboBox2.SelectedIndex = 2 Then
                If ComboBox3.SelectedIndex = 0 Then
                    For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                        If ComboBox1.Text = Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString Then
                            If Первоначальная_База.DataGridView5.Item(21, i).Value.ToString = "2" Then
                                MsgBox("Не правильно выбран провод/кабель!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            Exit For
                        End If
                    Next
                Else
                    For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                        If ComboBox1.Text = Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString Then
                            If Первоначальная_База.DataGridView5.Item(21, i).Value.ToString <> "2" Then
                                MsgBox("Не правильно выбран провод/кабель!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try


        Try
            If Me.ComboBox2.SelectedIndex > 0 Then
                If Me.ComboBox2.SelectedIndex = 1 Then
                    If ComboBox3.SelectedIndex > 0 Then
                        Form2.DataGridView1.Rows.Insert(nomer + 1)
                        Form2.DataGridView1.Item(3, nomer + 1).Value = Me.TextBox1.Text
                        Form2.DataGridView1.Item(4, nomer + 1).Value = Me.ComboBox1.Text
                        Form2.DataGridView1.CurrentCell = Form2.DataGridView1.Item(1, nomer + 1)
                        If ComboBox3.SelectedIndex = 1 Then Form2.DataGridView1.Item(1, nomer + 1).Value = Me.TextBox2.Text + " (1ф.№1)"
                        If ComboBox3.SelectedIndex = 2 Then Form2.DataGridView1.Item(1, nomer + 1).Value = Me.TextBox2.Text + " (1ф.№2)"
                        If ComboBox3.SelectedIndex = 3 Then Form2.DataGridView1.Item(1, nomer + 1).Value = Me.TextBox2.Text + " (1ф.№3)"
                        Form2.DataGridView1.Item(2, nomer + 1).Value = Me.TextBox3.Text
                        Form2.DataGridView1.Item(8, nomer + 1).Value = ""
                        For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            If Me.ComboBox1.Text = Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString Then
                                Form2.DataGridView1.Item(5, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(12, i).Value.ToString
                                Form2.DataGridView1.Item(6, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(13, i).Value.ToString
                                Dim kof As Double = 1
                                Try
                                    For h = 0 To Form2.poprkof.GetUpperBound(0) Step 1
                                        If Form2.ComboBox5.Text = Form2.poprkof(h, 0) Then
                                            kof = Form2.poprkof(h, 1)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                Form2.DataGridView1.Item(9, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(25, i).Value.ToString
                                Form2.DataGridView1.Item(10, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(26, i).Value.ToString
                                Form2.DataGridView1.Item(7, nomer + 1).Value = Format(Первоначальная_База.DataGridView5.Item(14, i).Value.ToString.Replace(".", ",") * kof, "0.0")
                                Form2.DataGridView1.Item(15, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(11, i).Value.ToString
                                If (Form2.DataGridView1.Rows.Item(nomer + 1).Cells(5).Value = "") Or (Form2.DataGridView1.Rows.Item(nomer + 1).Cells(6).Value = "") Or (Form2.DataGridView1.Rows.Item(nomer + 1).Cells(7).Value = "") Then
                                    Form2.DataGridView1.Rows.Item(nomer + 1).Cells(4).Style.BackColor = Color.Red
                                End If
                                Form2.DataGridView1.Item(18, nomer + 1).Value = "Магистральная линия"
                                Exit For
                            End If
                        Next
                        Dim p As Integer = 1
                        For i = 1 To Form2.DataGridView1.RowCount - 1
                            If Form2.DataGridView1.Item(18, i).Value = "Ответвительная линия" Then
                                Try
                                    Dim mas() As String
                                    mas = Form2.DataGridView1.Item(0, i).Value.ToString.Split("-")
                                    If mas.Length = 2 Then
                                        Form2.DataGridView1.Item(0, i).Value = p & "-" & mas(1)
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                Form2.DataGridView1.Item(0, i).Value = CStr(p)
                                p += 1
                            End If
                        Next
                        Form2.DataGridView1.CurrentCell = Form2.DataGridView1.Item(0, nomer + 1)
                        Form2.DataGridView1.Rows(nomer + 1).Selected = True
                    Else
                        Form2.DataGridView1.Rows.Insert(nomer + 1)
                        Form2.DataGridView1.Item(3, nomer + 1).Value = Me.TextBox1.Text
                        Form2.DataGridView1.Item(4, nomer + 1).Value = Me.ComboBox1.Text
                        Form2.DataGridView1.CurrentCell = Form2.DataGridView1.Item(1, nomer + 1)
                        Form2.DataGridView1.Item(1, nomer + 1).Value = Me.TextBox2.Text + " (3ф.)"
                        Form2.DataGridView1.Item(2, nomer + 1).Value = Me.TextBox3.Text
                        Form2.DataGridView1.Item(8, nomer + 1).Value = ""
                        For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            If Me.ComboBox1.Text = Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString Then
                                Form2.DataGridView1.Item(5, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(12, i).Value.ToString
                                Form2.DataGridView1.Item(6, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(13, i).Value.ToString
                                Dim kof As Double = 1
                                Try
                                    For h = 0 To Form2.poprkof.GetUpperBound(0) Step 1
                                        If Form2.ComboBox5.Text = Form2.poprkof(h, 0) Then
                                            kof = Form2.poprkof(h, 1)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                Form2.DataGridView1.Item(9, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(25, i).Value.ToString
                                Form2.DataGridView1.Item(10, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(26, i).Value.ToString
                                Form2.DataGridView1.Item(7, nomer + 1).Value = Format(Первоначальная_База.DataGridView5.Item(14, i).Value.ToString.Replace(".", ",") * kof, "0.0")
                                Form2.DataGridView1.Item(15, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(11, i).Value.ToString
                                If (Form2.DataGridView1.Rows.Item(nomer + 1).Cells(5).Value = "") Or (Form2.DataGridView1.Rows.Item(nomer + 1).Cells(6).Value = "") Or (Form2.DataGridView1.Rows.Item(nomer + 1).Cells(7).Value = "") Then
                                    Form2.DataGridView1.Rows.Item(nomer + 1).Cells(4).Style.BackColor = Color.Red
                                End If
                                Form2.DataGridView1.Item(18, nomer + 1).Value = "Магистральная линия"
                                Exit For
                            End If
                        Next
                        Dim p As Integer = 1
                        For i = 1 To Form2.DataGridView1.RowCount - 1
                            If Form2.DataGridView1.Item(18, i).Value = "Ответвительная линия" Then
                                Try
                                    Dim mas() As String
                                    mas = Form2.DataGridView1.Item(0, i).Value.ToString.Split("-")
                                    If mas.Length = 2 Then
                                        Form2.DataGridView1.Item(0, i).Value = p & "-" & mas(1)
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                Form2.DataGridView1.Item(0, i).Value = CStr(p)
                                p += 1
                            End If
                        Next
                        Form2.DataGridView1.CurrentCell = Form2.DataGridView1.Item(0, nomer + 1)
                        Form2.DataGridView1.Rows(nomer + 1).Selected = True
                    End If
                Else
                    Try
                        For i = nomer - 1 To 0 Step -1
                            If (Form2.DataGridView1.Item(18, i).Value = "Магистральная линия") Or (Form2.DataGridView1.Item(18, i).Value = "") Then
                                Form2.DataGridView1.Rows.Insert(i + 1)
                                Form2.DataGridView1.Item(3, i + 1).Value = Me.TextBox1.Text
                                Form2.DataGridView1.Item(4, i + 1).Value = Me.ComboBox1.Text
                                Form2.DataGridView1.CurrentCell = Form2.DataGridView1.Item(1, i + 1)
                                If ComboBox3.SelectedIndex < 1 Then
                                    Form2.DataGridView1.Item(1, i + 1).Value = Me.TextBox2.Text + " (3ф.)"
                                Else
                                    If ComboBox3.SelectedIndex = 1 Then Form2.DataGridView1.Item(1, i + 1).Value = Me.TextBox2.Text + " (1ф.№1)"
                                    If ComboBox3.SelectedIndex = 2 Then Form2.DataGridView1.Item(1, i + 1).Value = Me.TextBox2.Text + " (1ф.№2)"
                                    If ComboBox3.SelectedIndex = 3 Then Form2.DataGridView1.Item(1, i + 1).Value = Me.TextBox2.Text + " (1ф.№3)"
                                End If

                                Form2.DataGridView1.Item(2, i + 1).Value = Me.TextBox3.Text
                                Form2.DataGridView1.Item(8, i + 1).Value = ""
                                For h = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    If Me.ComboBox1.Text = Первоначальная_База.DataGridView5.Item(1, h).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, h).Value.ToString Then
                                        Form2.DataGridView1.Item(5, i + 1).Value = Первоначальная_База.DataGridView5.Item(12, h).Value.ToString
                                        Form2.DataGridView1.Item(6, i + 1).Value = Первоначальная_База.DataGridView5.Item(13, h).Value.ToString
                                        Dim kof As Double = 1
                                        Form2.DataGridView1.Item(9, i + 1).Value = Первоначальная_База.DataGridView5.Item(25, h).Value.ToString
                                        Form2.DataGridView1.Item(10, i + 1).Value = Первоначальная_База.DataGridView5.Item(26, h).Value.ToString
                                        Try
                                            For g = 0 To Form2.poprkof.GetUpperBound(0) Step 1
                                                If Form2.ComboBox5.Text = Form2.poprkof(g, 0) Then
                                                    kof = Form2.poprkof(g, 1)
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                        Form2.DataGridView1.Item(7, i + 1).Value = Format(Первоначальная_База.DataGridView5.Item(14, h).Value.ToString.Replace(".", ",") * kof, "0.0")
                                        Form2.DataGridView1.Item(15, i + 1).Value = Первоначальная_База.DataGridView5.Item(11, h).Value.ToString
                                        If (Form2.DataGridView1.Rows.Item(i + 1).Cells(5).Value = "") Or (Form2.DataGridView1.Rows.Item(i + 1).Cells(6).Value = "") Or (Form2.DataGridView1.Rows.Item(i + 1).Cells(7).Value = "") Then
                                            Form2.DataGridView1.Rows.Item(i + 1).Cells(4).Style.BackColor = Color.Red
                                        End If
                                        Form2.DataGridView1.Item(18, i + 1).Value = "Ответвительная линия"
                                        Exit For
                                    End If
                                Next

                                If Form2.DataGridView1.Item(18, i + 2).Value = "Ответвительная линия" Then
                                    Try
                                        Dim mas() As String
                                        mas = Form2.DataGridView1.Item(0, i + 2).Value.ToString.Split("-")
                                        If mas.Length = 2 Then
                                            Form2.DataGridView1.Item(0, i + 1).Value = mas(0) & "-" & CInt(mas(1)) + 1
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Else
                                    Form2.DataGridView1.Item(0, i + 1).Value = Form2.DataGridView1.Item(0, i + 2).Value + "-1"
                                End If
                                Form2.DataGridView1.ClearSelection()
                                Form2.DataGridView1.CurrentCell = Form2.DataGridView1.Item(0, i + 1)
                                Form2.DataGridView1.Rows(i + 1).Selected = True
                                i = 0
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If
            Else
                Form2.DataGridView1.Rows.Insert(nomer + 1)
                Form2.DataGridView1.Item(3, nomer + 1).Value = Me.TextBox1.Text
                Form2.DataGridView1.Item(4, nomer + 1).Value = Me.ComboBox1.Text
                Form2.DataGridView1.Item(1, nomer + 1).Value = ""
                Form2.DataGridView1.Item(2, nomer + 1).Value = ""
                Form2.DataGridView1.Item(8, nomer + 1).Value = ""
                For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                    If Me.ComboBox1.Text = Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString Then
                        Form2.DataGridView1.Item(5, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(12, i).Value.ToString
                        Form2.DataGridView1.Item(6, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(13, i).Value.ToString
                        Form2.DataGridView1.Item(9, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(25, i).Value.ToString
                        Form2.DataGridView1.Item(10, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(26, i).Value.ToString
                        Dim kof As Double = 1
                        Try
                            For h = 0 To Form2.poprkof.GetUpperBound(0) Step 1
                                If Form2.ComboBox5.Text = Form2.poprkof(h, 0) Then
                                    kof = Form2.poprkof(h, 1)
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Form2.DataGridView1.Item(7, nomer + 1).Value = Format(Первоначальная_База.DataGridView5.Item(14, i).Value.ToString.Replace(".", ",") * kof, "0.0")
                        Form2.DataGridView1.Item(15, nomer + 1).Value = Первоначальная_База.DataGridView5.Item(11, i).Value.ToString
                        If (Form2.DataGridView1.Rows.Item(nomer + 1).Cells(5).Value = "") Or (Form2.DataGridView1.Rows.Item(nomer + 1).Cells(6).Value = "") Or (Form2.DataGridView1.Rows.Item(nomer + 1).Cells(7).Value = "") Then
                            Form2.DataGridView1.Rows.Item(nomer + 1).Cells(4).Style.BackColor = Color.Red
                        End If
                        Form2.DataGridView1.Item(18, nomer + 1).Value = "Магистральная линия"
                        Exit For
                    End If
                Next
                Dim p As Integer = 1
                For i = 1 To Form2.DataGridView1.RowCount - 1
                    If Form2.DataGridView1.Item(18, i).Value = "Ответвительная линия" Then
                        Try
                            Dim mas() As String
                            mas = Form2.DataGridView1.Item(0, i).Value.ToString.Split("-")
                            If mas.Length = 2 Then
                                Form2.DataGridView1.Item(0, i).Value = p & "-" & mas(1)
                            End If
                        Catch ex As Exception

                        End Try
                    Else
                        Form2.DataGridView1.Item(0, i).Value = CStr(p)
                        p += 1
                    End If
                Next
                Form2.DataGridView1.CurrentCell = Form2.DataGridView1.Item(0, nomer + 1)
                Form2.DataGridView1.Rows(nomer + 1).Selected = True
            End If
        Catch ex As Exception

        End Try
        Try
            Try
                For i = 0 To 1000 Step 1
                    For k = 0 To 10 Step 1
                        For h = 0 To 17 Step 1
                            Form2.Tablica(i, k, h) = ""
                        Next
                    Next
                Next
            Catch ex As Exception

            End Try
            For i = 1 To Form2.DataGridView1.RowCount - 1 Step 1
                Form2.Tablica(i, 0, 15) = ""
                Form2.Tablica(i, 0, 14) = "Магистральная линия"
                Form2.Tablica(i, 0, 0) = Form2.DataGridView1.Item(0, i).Value
                Form2.Tablica(i, 0, 3) = Form2.DataGridView1.Item(3, i).Value
                Form2.Tablica(i, 0, 8) = ""
                Form2.Tablica(i, 0, 4) = Form2.DataGridView1.Item(4, i).Value
                Form2.Tablica(i, 0, 1) = Form2.DataGridView1.Item(1, i).Value
                Form2.Tablica(i, 0, 2) = Form2.DataGridView1.Item(2, i).Value
                Form2.Tablica(i, 0, 5) = Form2.DataGridView1.Item(5, i).Value
                Form2.Tablica(i, 0, 6) = Form2.DataGridView1.Item(6, i).Value
                Form2.Tablica(i, 0, 13) = Form2.DataGridView1.Item(13, i).Value
                Form2.Tablica(i, 0, 7) = Form2.DataGridView1.Item(7, i).Value
                Form2.Tablica(i, 0, 16) = Form2.DataGridView1.Item(9, i).Value
                Form2.Tablica(i, 0, 17) = Form2.DataGridView1.Item(10, i).Value
            Next
            Form2.kol = Form2.DataGridView1.RowCount
        Catch ex As Exception

        End Try
        Try
            Form2.koff = 1
            If Form2.Button1.BackColor <> Color.Yellow Then
                Form2.Button1.Text = "РАСЧЕТ"
                Form2.Button1.BackColor = Color.Yellow
                If Form2.ComboBox8.Text = "Все" Then
                    For h = 1 To Form2.ComboBox8.Items.Count - 1 Step 1
                        For l = 0 To Form2.kol - 1 Step 1
                            If l <> 0 Then
                                Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(11).Value = ""
                                Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(12).Value = ""
                                Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(13).Value = ""
                                Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(14).Value = ""
                                If Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(11).Style.BackColor = Color.Red Then
                                    Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(12).Style.BackColor = Color.Red Then
                                    Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(13).Style.BackColor = Color.Red Then
                                    Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(14).Style.BackColor = Color.Red Then
                                    Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(16).Value = ""
                                Form2.DataGridView1.Rows(l + Form2.kol * (h - 1)).Cells(17).Value = ""
                            End If
                        Next
                    Next
                Else
                    For h = 1 To Form2.DataGridView1.Rows.Count - 1 Step 1
                        Form2.DataGridView1.Rows(h).Cells(11).Value = ""
                        Form2.DataGridView1.Rows(h).Cells(12).Value = ""
                        Form2.DataGridView1.Rows(h).Cells(13).Value = ""
                        Form2.DataGridView1.Rows(h).Cells(14).Value = ""
                        If Form2.DataGridView1.Rows(h).Cells(11).Style.BackColor = Color.Red Then
                            Form2.DataGridView1.Rows(h).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                        End If
                        If Form2.DataGridView1.Rows(h).Cells(12).Style.BackColor = Color.Red Then
                            Form2.DataGridView1.Rows(h).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                        End If
                        If Form2.DataGridView1.Rows(h).Cells(13).Style.BackColor = Color.Red Then
                            Form2.DataGridView1.Rows(h).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                        End If
                        If Form2.DataGridView1.Rows(h).Cells(14).Style.BackColor = Color.Red Then
                            Form2.DataGridView1.Rows(h).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                        End If
                        Form2.DataGridView1.Rows(h).Cells(16).Value = ""
                        Form2.DataGridView1.Rows(h).Cells(17).Value = ""
                    Next
                End If
            End If
            Form2.koff = 0
        Catch ex As Exception

        End Try
        Me.Close()
        Try
            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выполнено!!!")
            toast.Height = rng.Next(100, 100)
            toast.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Button2.PerformClick()
        End If

    End Sub

    Private Sub TextBox2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Button2.PerformClick()
        End If
    End Sub

    Private Sub TextBox3_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown
        If e.KeyCode = Keys.Enter Then
            Button2.PerformClick()
        End If
    End Sub

    Private Sub ComboBox2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ComboBox2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Button2.PerformClick()
        End If
    End Sub

    Private Sub ComboBox3_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ComboBox3.KeyDown
        If e.KeyCode = Keys.Enter Then
            Button2.PerformClick()
        End If
    End Sub

    Private Sub ComboBox1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ComboBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Button2.PerformClick()
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not (e.KeyChar = CStr(",")) AndAlso Not (e.KeyChar = CStr(".")) Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Dim dblCaret As Int32
        Try
            dblCaret = TextBox1.SelectionStart
            If TextBox1.Text.Contains(".") = True Then
                TextBox1.Text = TextBox1.Text.Replace(".", ",")
                TextBox1.SelectionStart = dblCaret
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not (e.KeyChar = CStr(",")) AndAlso Not (e.KeyChar = CStr(".")) Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Dim dblCaret As Int32
        Try
            dblCaret = TextBox2.SelectionStart
            If TextBox2.Text.Contains(".") = True Then
                TextBox2.Text = TextBox2.Text.Replace(".", ",")
                TextBox2.SelectionStart = dblCaret
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not (e.KeyChar = CStr(",")) AndAlso Not (e.KeyChar = CStr(".")) Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        Dim dblCaret As Int32
        Try
            dblCaret = TextBox3.SelectionStart
            If TextBox3.Text.Contains(".") = True Then
                TextBox3.Text = TextBox3.Text.Replace(".", ",")
                TextBox3.SelectionStart = dblCaret
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            If Me.ComboBox2.SelectedIndex = 0 Then
                Me.Label3.Visible = False
                Me.TextBox2.Visible = False
                Me.Label4.Visible = False
                Me.TextBox3.Visible = False
                Me.ComboBox3.Visible = False
            Else
                Me.ComboBox3.Visible = True
                Me.Label4.Visible = True
                Me.Label3.Visible = True
                Me.TextBox2.Visible = True
                Me.TextBox3.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class

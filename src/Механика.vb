''' <summary>
''' Mechanical calculation of a line. DataGridView2P (profile) and DataGridView1P (poles) are
''' turned: a row is a parameter, an odd column a pole and the even column between two poles
''' their span (row 8 its length, row 7 the numbers of its wires). DataGridView8/8P list the wires
''' of the line and MASPROVODP holds their data, "^"-joined: 0 mass kg/km, 1 diameter, 2 section,
''' 3 neutral section, 4-6 temperatures, 7 modulus, 8 expansion, 9 strength kN, 10 Gmax MPa,
''' 11 G at mean temperature, 14 kind, 15 mark, 16 sag in m. PROVOD1 and PROVOD2 hold the wires
''' on the two sides of the pole in column stolbec, "type*H*S*n" records, sides joined by "^".
''' </summary>
Public Class Механика
    Public Activdoc As Object
    Public Activdoc99 As Object
    Public MASPROVODP(100) As String
    Public MAScolor(5, 1)
    Public MOZHNO As Integer = 0
    ''' <summary>Edition of the rules the project follows; below 7 the older wind floor applies.</summary>
    Public PROEKTP As Integer = 7
    Public PROVOD1 As String = ""
    Public PROVOD2 As String = ""
    ''' <summary>Row of DataGridView5R and column of DataGridView1P of the pole being edited.</summary>
    Public rr As Integer = 0
    Public stolbec As Integer = 1
    ''' <summary>Layer list and flags of the ground-mark dialog (Профиль_отметка).</summary>
    Public Sloy As String = "Горизонтали" & vbCrLf & "Колодцы" & vbCrLf & "Фонтаны"
    Public DA As String = "0"
    Public VNssilka As String = "0"
    Public TriTochki As String = "0"
    Public Filtr As String = "0"
    Public YAcheyka As String = "0"
    Public CHEREZ As String = "0"

    Public Sub New()
        InitializeComponent()
        ComboBox7.SelectedIndex = 0
        ComboBox8.SelectedIndex = 0
        ComboBox29P.SelectedIndex = 0
        ComboBox50P.SelectedIndex = 0
        Dim ПАРАМ As String() = {"Опора", "ПК", "Тип опоры", "Марка", "Анкерная (А)", "Провода на опоре", "-", "Провода в пролете", "Длина пролета, м", "-", "-", "-", "Отметка, м", "Пересечения", "Закрепление"}
        For i As Integer = 0 To ПАРАМ.Length - 1
            DataGridView2P.Item(0, i).Value = ПАРАМ(i)
            DataGridView1P.Item(0, i).Value = ПАРАМ(i)
        Next
    End Sub

    Private Shared Function ЧИСЛО(ByVal v As Object) As Double
        Try
            Return Double.Parse(CStr(v).Trim.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Stores the wires set for the pole in column stolbec (PROVOD1, and PROVOD2 for the next pole)
    ''' and restates its row rr of the results: the pole and its number of wires. The checks of
    ''' that row are left for the next run of the calculation.
    ''' </summary>
    Public Sub OBNOVITRASCHET()
        Try
            DataGridView1P.Item(stolbec, 5).Tag = PROVOD1
            If PROVOD2 <> "" And stolbec + 2 < DataGridView1P.ColumnCount Then DataGridView1P.Item(stolbec + 2, 5).Tag = PROVOD2
            While DataGridView5R.RowCount <= rr
                DataGridView5R.Rows.Add()
            End While
            Dim n As Integer = 0
            For Each side As String In PROVOD1.Split("^"c)
                If side <> "" Then n += side.Split("*"c).Length \ 4
            Next
            DataGridView5R.Item(0, rr).Value = DataGridView1P.Columns(stolbec).HeaderText
            DataGridView5R.Item(1, rr).Value = CStr(n)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks that the line can be calculated: poles in the profile, a ground mark, span lengths,
    ''' and the data of every wire. The first fault found is returned in text_err.
    ''' </summary>
    Public Sub PROVERKIRASCHETALINIA(ByRef text_err As String)
        text_err = ""
        If DataGridView2P.ColumnCount < 4 Then
            text_err = "В профиле нет пролёта!!!"
            Exit Sub
        End If
        If Not Double.TryParse(TextBox18.Text.Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Nothing) Then
            text_err = "Не задана отметка земли!!!"
            Exit Sub
        End If
        For c As Integer = 2 To DataGridView2P.ColumnCount - 1 Step 2
            If ЧИСЛО(DataGridView2P.Item(c, 8).Value) <= 0 Then
                text_err = "Не задана длина пролёта " & DataGridView2P.Columns(c - 1).HeaderText & " - " & DataGridView2P.Columns(c + 1).HeaderText & "!!!"
                Exit Sub
            End If
        Next
        For i As Integer = 0 To DataGridView8P.RowCount - 1
            If ("" & MASPROVODP(i)).Split("^"c).Length < 17 Then
                text_err = "Не заданы данные провода: " & DataGridView8P.Item(1, i).Value & "!!!"
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the wires of the spans between columns v1 and v2: the stress of a wire with its sag f
    ''' in the longest span L is γ·L²/(8·f), γ = 9,81·m/1000/S. Above the allowed stress (field 10,
    ''' or 40 % of the breaking stress) vozvrat is 1, else 0. The result of each wire goes to
    ''' DataGridView5R.
    ''' </summary>
    Public Sub RASCHETPROVOD1(ByVal v1 As Integer, ByVal v2 As Integer, ByRef vozvrat As Integer)
        vozvrat = 0
        Try
            Dim l As Double = 0
            For c As Integer = Math.Max(v1, 1) To Math.Min(v2, DataGridView2P.ColumnCount - 1)
                If c Mod 2 = 0 Then l = Math.Max(l, ЧИСЛО(DataGridView2P.Item(c, 8).Value))
            Next
            DataGridView5R.Rows.Clear()
            For i As Integer = 0 To DataGridView8P.RowCount - 1
                Dim f() As String = ("" & MASPROVODP(i)).Split("^"c)
                If f.Length < 17 Then Continue For
                Dim s As Double = ЧИСЛО(f(2))
                Dim sag As Double = ЧИСЛО(f(16))
                If s <= 0 Or sag <= 0 Or l <= 0 Then Continue For
                Dim g As Double = 9.81 * ЧИСЛО(f(0)) / 1000 / s
                Dim sigma As Double = g * l * l / (8 * sag)
                Dim dop As Double = ЧИСЛО(f(10))
                If dop <= 0 Then dop = 0.4 * ЧИСЛО(f(9)) * 1000 / s
                Dim r As Integer = DataGridView5R.Rows.Add()
                DataGridView5R.Item(0, r).Value = DataGridView8P.Item(1, i).Value
                DataGridView5R.Item(1, r).Value = "L = " & Format(l, "0.0") & " м, f = " & Format(sag, "0.00") & " м"
                DataGridView5R.Item(2, r).Value = Format(sigma, "0.00")
                DataGridView5R.Item(3, r).Value = Format(dop, "0.00")
                DataGridView5R.Item(4, r).Value = If(sigma > dop, "Превышено!", "Норма")
                If sigma > dop Then vozvrat = 1
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Adds a pole column, and before it the span from the last pole (50 m).</summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            Dim n As Integer = DataGridView2P.ColumnCount \ 2 + 1
            For Each grid As DataGridView In {DataGridView2P, DataGridView1P}
                If grid.ColumnCount > 1 Then
                    Dim span = grid.Columns.Add("", "Пролет")
                    grid.Item(span, 8).Value = "50"
                    grid.Item(span, 7).Value = ""
                    For w As Integer = 1 To DataGridView8P.RowCount
                        grid.Item(span, 7).Value = grid.Item(span, 7).Value & If(w > 1, ",", "") & w
                    Next
                End If
                Dim c = grid.Columns.Add("", "Оп." & n)
                grid.Item(c, 0).Value = "Оп." & n
                grid.Item(c, 0).Tag = ""
                grid.Item(c, 2).Value = ""
                grid.Item(c, 4).Value = If(n = 1, "А", "")
                grid.Item(c, 5).Tag = ""
                grid.Item(c, 12).Value = TextBox18.Text
                grid.Item(c, 13).Tag = "0"
                grid.Item(c, 17).Tag = ""
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Column of the selected pole (an odd column), or the first pole.</summary>
    Private Function ОПОРА() As Integer
        Dim c As Integer = 1
        If DataGridView1P.CurrentCell IsNot Nothing Then c = DataGridView1P.CurrentCell.ColumnIndex
        If DataGridView2P.CurrentCell IsNot Nothing And TabControl1.SelectedIndex = 0 Then c = DataGridView2P.CurrentCell.ColumnIndex
        If c Mod 2 = 0 Then c -= 1
        Return Math.Max(c, 1)
    End Function

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            stolbec = ОПОРА()
            Dim f As New Механика_Редактор_опоры
            For c As Integer = 1 To DataGridView1P.ColumnCount - 1 Step 2
                f.ToolStripComboBox1.Items.Add(DataGridView1P.Columns(c).HeaderText)
            Next
            f.Show(Me)
            f.ToolStripComboBox1.SelectedIndex = (stolbec - 1) \ 2
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try
            Dim f As New Механика_нагрузки
            f.NOMER = ОПОРА()
            f.Show(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Try
            Dim f As New Механика_редактор_профиля
            f.Show(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Try
            Dim f As New Профиль_отметка
            f.VIBOR = 1
            f.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Checks the wires of the whole line.</summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Dim text_err As String = ""
        PROVERKIRASCHETALINIA(text_err)
        If text_err <> "" Then
            MsgBox(text_err, 16 + 4096, "Ошибка")
            Exit Sub
        End If
        Dim vozvrat As Integer
        RASCHETPROVOD1(1, DataGridView2P.ColumnCount - 1, vozvrat)
        TabControl1.SelectedIndex = 3
        If vozvrat = 1 Then MsgBox("Напряжение в проводе превышает допустимое!!!", 16 + 4096, "Сообщение")
    End Sub

    ''' <summary>Sets the wires of side 1 (PictureBox1/10) or 2 (PictureBox2/20) of the pole.</summary>
    Private Sub PictureBox_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click, PictureBox10.Click, PictureBox2.Click, PictureBox20.Click
        Try
            stolbec = ОПОРА()
            Dim f As New Механика_провода
            f.PROV = If(sender Is PictureBox1 Or sender Is PictureBox10, 1, 2)
            For jj As Integer = 0 To DataGridView8.RowCount - 1
                Dim name As String = DataGridView8(1, jj).Value + " - №" + CStr(jj + 1)
                CType(f.DataGridView50.Columns(3), DataGridViewComboBoxColumn).Items.Add(name)
                CType(f.DataGridView51.Columns(0), DataGridViewComboBoxColumn).Items.Add(name)
            Next
            f.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Using d As New ColorDialog
            d.Color = Button16.ForeColor
            If d.ShowDialog(Me) = DialogResult.OK Then
                Dim sel As Integer = Math.Max(ComboBox29P.SelectedIndex, 0)
                If sel >= 2 Then sel -= 1
                MAScolor(sel, 0) = ComboBox29P.Text
                MAScolor(sel, 1) = d.Color.ToArgb
                Button16.ForeColor = d.Color
            End If
        End Using
    End Sub
End Class

Partial Public Class Профиль_земля

    ''' <summary>
    ''' True when P lies in the triangle ABC or on its edge, in plan (X and Y only): P is on the
    ''' same side of the three edges taken in turn.
    ''' </summary>
    Public Function IsPointInABC(ByVal A As Object, ByVal B As Object, ByVal C As Object, ByVal P As Object) As Boolean
        Dim s1 As Double = (B(0) - A(0)) * (P(1) - A(1)) - (B(1) - A(1)) * (P(0) - A(0))
        Dim s2 As Double = (C(0) - B(0)) * (P(1) - B(1)) - (C(1) - B(1)) * (P(0) - B(0))
        Dim s3 As Double = (A(0) - C(0)) * (P(1) - C(1)) - (A(1) - C(1)) * (P(0) - C(0))
        Return (s1 >= 0 And s2 >= 0 And s3 >= 0) Or (s1 <= 0 And s2 <= 0 And s3 <= 0)
    End Function

    ''' <summary>
    ''' The ground mark at T: the height at T's plan point of the plane through the three marked
    ''' points T1, T2, T3 whose heights are the texts Z1, Z2, Z3. The result goes to otmetka with
    ''' two decimals; three points on one line leave otmetka as it was.
    ''' </summary>
    Public Sub Raschet(ByVal T1 As Object, ByVal T2 As Object, ByVal T3 As Object, ByVal T As Object, ByVal Z1 As String, ByVal Z2 As String, ByVal Z3 As String, ByRef otmetka As String)
        Dim h1 As Double = CDbl(Z1), h2 As Double = CDbl(Z2), h3 As Double = CDbl(Z3)
        Dim C As Double = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
        If C = 0 Then Exit Sub
        Dim A As Double = (T2(1) - T1(1)) * (h3 - h1) - (h2 - h1) * (T3(1) - T1(1))
        Dim B As Double = (h2 - h1) * (T3(0) - T1(0)) - (h3 - h1) * (T2(0) - T1(0))
        otmetka = Format(h1 - (A * (T(0) - T1(0)) + B * (T(1) - T1(1))) / C, "0.00")
    End Sub

    ''' <summary>
    ''' The plan drawing and the handle of the crossing linked, taken from ПрофильГНБ_корректировка
    ''' while it holds the link and kept when it closes, as it does once a profile is built.
    ''' </summary>
    Private planZP As Object, handleZP As String = ""

    ''' <summary>
    ''' The ends of the crossing linked in the plan drawing (ПрофильГНБ_корректировка.GNBHandle): a
    ''' "ГНБ" block's insertion point and the end its length and angle give, or a polyline's first
    ''' and last vertex; Nothing, told to the user, when the drawing or the crossing is gone.
    ''' </summary>
    Private Function Точки() As List(Of Double())
        Dim tochki As New List(Of Double())
        Try
            AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            If ПрофильГНБ_корректировка.GNBHandle <> "" Then planZP = ПрофильГНБ_корректировка.Activdoc0 : handleZP = ПрофильГНБ_корректировка.GNBHandle
            Dim zp As Object = planZP.HandleToObject(handleZP)
            If zp.ObjectName = "AcDbBlockReference" Then
                Dim p As Object = zp.Insertionpoint, props As Object = zp.GetDynamicBlockProperties
                tochki.Add(New Double() {p(0), p(1), 0})
                tochki.Add(New Double() {p(0) + props(4).value * Math.Cos(props(5).value), p(1) + props(4).value * Math.Sin(props(5).value), 0})
            Else
                Dim c As Object = zp.Coordinates
                tochki.Add(New Double() {c(0), c(1), 0})
                tochki.Add(New Double() {c(c.Length - 2), c(c.Length - 1), 0})
            End If
        Catch ex As Exception
            MsgBox("Не запущен AutoCAD или закрыт загруженный файл!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Return Nothing
        End Try
        Профиль.Activdoc = planZP
        Return tochki
    End Function

    ''' <summary>
    ''' "Отметки земли из чертежа": with the settings of Профиль_отметка, each point of the linked
    ''' crossing (column 1 its start, column 2 its end) takes the ground mark that OTMETKA reads
    ''' near it in the plan drawing, or in the external reference picked there.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim tochki As List(Of Double()) = Точки(), plan As Object = planZP
        If tochki Is Nothing Then Exit Sub
        Dim f5 As New Профиль_отметка With {.VIBOR = 0}
        f5.ShowDialog()
        If DA = "0" Then Exit Sub
        Dim massloy() As String = Sloy.Replace(vbLf, "").Split(vbCr)
        Dim obj As Object = plan
        If VNssilka = "1" Then
            Try
                Dim ssylka As Object = Nothing, tochka As Object = Nothing
                plan.Utility.GetEntity(ssylka, tochka, "Выберите внешнюю ссылку с координатами Z!")
                obj = AcadApp.Documents.Open(ssylka.Path)
            Catch ex As Exception
                MsgBox("Выберите внешнюю ссылку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
        End If
        For i = 1 To Math.Min(tochki.Count, DataGridView3.ColumnCount - 1)
            OTMETKA(i, obj, massloy, tochki(i - 1))
        Next
        If VNssilka = "1" Then obj.Close(SaveChanges:=False)
    End Sub

    ''' <summary>
    ''' "Вставить отметку" (the table's menu): the ground mark of the chosen point of the crossing,
    ''' from three ground points picked around it in the plan drawing and their heights typed in
    ''' Отметка, which writes it into the chosen cell (stroka, stolbec).
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        DataGridView3.EndEdit()
        stroka = DataGridView3.CurrentCell.RowIndex : stolbec = DataGridView3.CurrentCell.ColumnIndex
        Dim tochki As List(Of Double()) = Точки()
        If tochki Is Nothing OrElse stolbec < 1 OrElse stolbec > tochki.Count Then Exit Sub
        Отметка.Mykoff = 7
        Отметка.T0 = tochki(stolbec - 1)
        Me.Hide()
        Try
            Отметка.T1 = Профиль.Activdoc.Utility.GetPoint(, "Укажите 1-ую точку земли")
        Catch ex As Exception
            Me.Show()
            Exit Sub
        End Try
        Отметка.Show()
        Отметка.kof = 1
        Отметка.Text = "Отметка земли (заполни Z - 1ой точки)"
        Отметка.TextBox1.Visible = True : Отметка.Label1.Visible = True
        Отметка.Height = 95 : Отметка.Button1.Height = 42
        Отметка.TextBox1.Select()
    End Sub

    ''' <summary>
    ''' "Построить профиль": the linked crossing's profile is created, as ПрофильГНБ_корректировка
    ''' creates it, from the table: the ground marks (row 2, start and end), a mark still being
    ''' typed among them, the length (row 1) and the points' numbers (the headers), so a profile
    ''' built again, after the linking window closed, takes them too; when nothing is built, the
    ''' crossing stays linked.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        DataGridView3.EndEdit()
        Dim gnb As ПрофильГНБ_корректировка = ПрофильГНБ_корректировка, link As String = gnb.GNBHandle
        If link <> "" Then planZP = gnb.Activdoc0 : handleZP = link
        ПрофильГНБ_корректировка.TextBox4.Text = CStr(DataGridView3.Item(1, 2).Value)
        ПрофильГНБ_корректировка.TextBox7.Text = CStr(DataGridView3.Item(2, 2).Value)
        ПрофильГНБ_корректировка.TextBox8.Text = CStr(DataGridView3.Item(1, 1).Value)
        ПрофильГНБ_корректировка.TextBox2.Text = DataGridView3.Columns(1).HeaderText
        ПрофильГНБ_корректировка.TextBox3.Text = DataGridView3.Columns(2).HeaderText
        ПрофильГНБ_корректировка.GNBHandle = ""
        ПрофильГНБ_корректировка.Show()
        ПрофильГНБ_корректировка.Button1.PerformClick()
        If Not gnb.IsDisposed Then gnb.GNBHandle = link
    End Sub

    Private Sub Профиль_земля_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If Первоначальная.STILLEPRPO = 1 Then Me.BackColor = Color.FromArgb(64, 64, 64)
            If Первоначальная.STILLEPRPO = 2 Then Me.BackColor = Color.Maroon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Closing ends the mode the form was opened in (VID 1: a new profile).</summary>
    Private Sub Профиль_земля_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        VID = 0
    End Sub
End Class

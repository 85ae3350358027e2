' The crossings of one pole: the obstacles under its span, one row each, as the pole's block keeps
' them ("*"-separated fields, "^" between records).
Public Class Пересечение
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Button1 As Button
    ''' <summary>Voltage class of the line, 1 (0,4 kV) to 8 (500 kV); sets the clearance rules.</summary>
    Public PROEKT As Integer
    ''' <summary>1 while one pole's crossings are shown.</summary>
    Public VID As Integer

    Public Sub New()
        DataGridView1 = New DataGridView With {.Dock = DockStyle.Fill, .Name = "DataGridView1", .AllowUserToAddRows = False}
        Dim zagolovki() As String = {"№", "Номер препятствия", "Вид препятствия", "Свойства препятствия", "Материал", "Толщина",
            "Расстояние до препятствия", "Ширина препятствия", "Высота препятствия", "Запас по высоте", "Доп. запас по высоте", "Запас по другим проводам"}
        For i As Integer = 0 To zagolovki.Length - 1
            DataGridView1.Columns.Add("Column" & (i + 1), zagolovki(i))
        Next
        Button1 = New Button With {.Dock = DockStyle.Bottom, .Name = "Button1", .Text = "Сохранить"}
        Controls.Add(DataGridView1)
        Controls.Add(Button1)
        Name = "Пересечение"
        Text = "Пересечения"
        ClientSize = New Size(900, 300)
    End Sub

    ''' <summary>The rows as the block keeps them: its attribute 14 (the main window's svoistva(23)), a 2023 pole's record field 41 ("Пересечения", also the line properties' copy).</summary>
    Public Function Zapis() As String
        Dim zapisi As New List(Of String)
        For r As Integer = 0 To DataGridView1.RowCount - 1
            Dim polya As New List(Of String)
            For c As Integer = 1 To DataGridView1.ColumnCount - 1
                polya.Add(CStr(If(DataGridView1(c, r).Value, "")))
            Next
            zapisi.Add(String.Join("*", polya))
        Next
        Return String.Join("^", zapisi)
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Form1.svoistva(23) = Zapis()
            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 41) = Zapis()
            Dim blok = Form1.Activdoc.HandleToObject(Form1.Obhandle1)
            blok.GetAttributes()(14).TextString = Zapis()
            If blok.EffectiveName <> "Блок_ЛЭП_ПРО_Опора2023" Then Exit Try
            Form1.InfoBLOCK2023(blok, 200)
            Form1.masBLOCK2023(200, 41) = Zapis()
            Form1.SOHRAN2023(blok, 200)
        Catch ex As Exception
        End Try
        DataGridView1.Rows.Clear()
        Close()
    End Sub

    Private Sub Пересечение_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        DataGridView1.Rows.Clear()
        VID = 0
        ' The main window, disabled while this window is open, is given back.
        Form1.Enabled = True
    End Sub
End Class

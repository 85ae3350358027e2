' The catalogue window: the items of the catalogue (Первоначальная_База.DataGridView2), of one maker
' when ZAVOD is set (the picker's "!Все" stands for every maker); put is the folder of the item pictures.
Public Class База_данных
    Inherits System.Windows.Forms.Form

    Private Const DISTANCE As Integer = 10
    Public put As String = IO.Path.Combine(Application.StartupPath, "База", "Фото") & IO.Path.DirectorySeparatorChar
    Public ZAVOD As String = ""
    ''' <summary>0 while the window only shows the catalogue; the callers check it before a choice.</summary>
    Public ZAC As Integer = 0
    ''' <summary>1 while a chosen item replaces the one of the calling form.</summary>
    Public MENIAEM As Integer = 0
    Friend DataGridView4 As New DataGridView With {.Name = "DataGridView4", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True}
    Friend WithEvents ToolStripButton1 As New ToolStripButton("Поиск опор") With {.Name = "ToolStripButton1", .DisplayStyle = ToolStripItemDisplayStyle.Text}
    Friend WithEvents ToolStripButton2 As New ToolStripButton("Редактор базы данных") With {.Name = "ToolStripButton2", .DisplayStyle = ToolStripItemDisplayStyle.Text}

    Public Sub New()
        For Each z In {"Марка", "Наименование", "Производитель"}
            DataGridView4.Columns.Add(z, z)
        Next
        Controls.Add(DataGridView4)
        Dim полоса As New ToolStrip()
        полоса.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripButton2})
        Controls.Add(полоса)
        Name = "База_данных"
        Text = "База данных"
        ClientSize = New Size(800, 500)
    End Sub

    ''' <summary>Поиск опор каталога (База_данных_поиск); он прячется при закрытии, пока ZAC = 0.</summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        База_данных_поиск.Show()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Редактор_БАЗЫ.Show()
    End Sub

    Private Sub База_данных_Shown(sender As Object, e As EventArgs) Handles Me.Shown, Me.Activated
        DataGridView4.Rows.Clear()
        Dim kat = Первоначальная_База.DataGridView2
        For r As Integer = 0 To kat.Rows.Count - 1
            If ZAVOD = "" OrElse ZAVOD = "!Все" OrElse CStr(If(kat(DISTANCE, r).Value, "")) = ZAVOD.Replace("!Производитель отсутствует", "") Then DataGridView4.Rows.Add(kat(1, r).Value, kat(2, r).Value, kat(DISTANCE, r).Value)
        Next
    End Sub
End Class

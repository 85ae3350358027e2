' Picks analogues across makers: the catalogue items (Первоначальная_База.DataGridView2) of the maker
' in ComboBox2 on the left, those of the maker in ToolStripComboBox1 on the right.
Public Class Подбор_аналогов
    Inherits System.Windows.Forms.Form

    Private Const DISTANCE As Integer = 10
    Friend WithEvents ComboBox2 As New ComboBox With {.Name = "ComboBox2", .Dock = DockStyle.Top}
    Friend WithEvents ToolStripComboBox1 As New ToolStripComboBox With {.Name = "ToolStripComboBox1", .ToolTipText = "Производитель аналога"}
    Friend WithEvents ToolStripComboBox2 As New ToolStripComboBox With {.Name = "ToolStripComboBox2", .ToolTipText = "Производитель без светильников"}
    Friend WithEvents ToolStripComboBox7 As New ToolStripComboBox With {.Name = "ToolStripComboBox7", .ToolTipText = "Производитель для замены"}
    Friend Label3 As New Label With {.Name = "Label3", .Dock = DockStyle.Top}
    Friend Label6 As New Label With {.Name = "Label6", .Dock = DockStyle.Top}
    Private ReadOnly DataGridView1 As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True}
    Private ReadOnly DataGridView2 As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True}

    Public Sub New()
        Dim strip As New ToolStrip
        strip.Items.AddRange(New ToolStripItem() {New ToolStripLabel("Аналог:"), ToolStripComboBox1, ToolStripComboBox2, ToolStripComboBox7})
        Dim split As New SplitContainer With {.Dock = DockStyle.Fill}
        split.Panel1.Controls.Add(DataGridView1)
        split.Panel1.Controls.Add(Label3)
        split.Panel2.Controls.Add(DataGridView2)
        split.Panel2.Controls.Add(Label6)
        For Each g In {DataGridView1, DataGridView2}
            g.Columns.Add("Наименование", "Наименование")
            g.Columns.Add("Марка", "Марка")
        Next
        Controls.Add(split)
        Controls.Add(ComboBox2)
        Controls.Add(strip)
        Name = "Подбор_аналогов"
        Text = "Подбор аналогов"
        ClientSize = New Size(800, 500)
    End Sub

    ''' <summary>The catalogue items of one maker; "Все производители!" lists all, "Производитель не указан!" those with none.</summary>
    Private Sub Zapolnit(grid As DataGridView, zavod As String)
        grid.Rows.Clear()
        Dim kat = Первоначальная_База.DataGridView2
        For r As Integer = 0 To kat.Rows.Count - 1
            Dim z As String = CStr(If(kat(DISTANCE, r).Value, ""))
            If zavod = "Все производители!" OrElse z = zavod OrElse (zavod = "Производитель не указан!" And z = "") Then
                grid.Rows.Add(kat(2, r).Value, kat(1, r).Value)
            End If
        Next
    End Sub

    Private Sub ComboBox2_TextChanged(sender As Object, e As EventArgs) Handles ComboBox2.TextChanged
        Label3.Text = ComboBox2.Text
        Zapolnit(DataGridView1, ComboBox2.Text)
    End Sub

    Private Sub ToolStripComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged, ToolStripComboBox2.SelectedIndexChanged, ToolStripComboBox7.SelectedIndexChanged
        Label6.Text = CType(sender, ToolStripComboBox).Text
        Zapolnit(DataGridView2, Label6.Text)
    End Sub
End Class

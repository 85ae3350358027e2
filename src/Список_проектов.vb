''' <summary>
''' The projects listed in My.Settings.Списокпроектов ("flag#folder*text^folder*text"); the panel
''' fills the grid, the folder's full path is each name cell's tool tip. Opening a project puts it
''' first in the setting and opens its folder.
''' </summary>
Public Class Список_проектов

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click, DataGridView10.CellDoubleClick
        If DataGridView10.CurrentRow Is Nothing Then Exit Sub
        Dim chosen As Integer = DataGridView10.CurrentRow.Index
        Dim order As New List(Of Integer) From {chosen}
        For i = 0 To DataGridView10.RowCount - 1
            If i <> chosen Then order.Add(i)
        Next
        Dim entries As New List(Of String)
        For Each i In order
            entries.Add(DataGridView10.Item(1, i).ToolTipText & "*" & DataGridView10.Item(2, i).Value)
        Next
        My.Settings.Списокпроектов = If(CheckBox1.Checked, "1", "0") & "#" & String.Join("^", entries)
        My.Settings.Save()
        Close()
        Try
            Process.Start(DataGridView10.Item(1, chosen).ToolTipText)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Dim s As String() = Split(My.Settings.Списокпроектов, "#")
        If s.Length = 2 Then My.Settings.Списокпроектов = If(CheckBox1.Checked, "1", "0") & "#" & s(1)
    End Sub
End Class

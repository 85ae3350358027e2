' The popup shown at the cursor after a line is drawn: the specification types of the project's
' poles (Form1.MassivOpor column 6); the chosen one is SPEC, used for an insulator set on an
' existing pole. Choosing or closing it brings the main window back.
Public Class Меню
    Inherits System.Windows.Forms.Form

    Public SPEC As String = ""
    Friend WithEvents DataGridView1 As New DataGridView With {.Name = "DataGridView1", .Dock = DockStyle.Fill, .AllowUserToAddRows = False,
        .ReadOnly = True, .RowHeadersVisible = False, .ColumnHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

    Public Sub New()
        DataGridView1.Columns.Add("Спецификация", "Спецификация")
        Controls.Add(DataGridView1)
        Name = "Меню"
        Text = "Спецификация"
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        TopMost = True
        ClientSize = New Size(260, 160)
    End Sub

    Private Sub Меню_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        DataGridView1.Rows.Clear()
        Dim bylo As New List(Of String)
        For i As Integer = 0 To Form1.MassivOpor.GetUpperBound(0)
            Dim s = Form1.MassivOpor(i, 6)
            If s <> "" AndAlso Not bylo.Contains(s) Then bylo.Add(s) : DataGridView1.Rows.Add(s)
        Next
        If DataGridView1.RowCount = 0 Then DataGridView1.Rows.Add(SPEC)
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.RowIndex < 0 Then Exit Sub
        SPEC = CStr(DataGridView1(0, e.RowIndex).Value)
        Hide()
        Form1.Show()
    End Sub

    Private Sub Меню_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        e.Cancel = True
        Hide()
        Form1.Show()
    End Sub
End Class

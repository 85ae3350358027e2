' A ground mark still being typed in the ground table when "Построить профиль" is pressed
' (a tool strip button takes no focus, so the cell stays in edit) is the one the profile is built from.
Public Class ProfilesTypedMarkTests
    <Fact>
    Public Sub TypedMarkReachesTheProfile()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim ground = TELREVAN.My.MyProject.Forms.Профиль_земля
        ground.DataGridView3.Columns.Add("Точка2", "2")
        ground.DataGridView3.RowCount = 3
        ground.DataGridView3.Item(1, 2).Value = "112,35"
        ground.DataGridView3.Item(2, 2).Value = "108,38"
        ground.Show()
        ground.DataGridView3.CurrentCell = ground.DataGridView3.Item(2, 2)
        ground.DataGridView3.BeginEdit(True)
        ground.DataGridView3.EditingControl.Text = "108,5"
        ' The creation's question is answered No: only the marks handed on are read.
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                           box.DialogResult = DialogResult.No
                                       Next
                                   End Sub
            timer.Start()
            ground.ToolStripButton7.PerformClick()
        End Using
        Assert.Equal("108,5", TELREVAN.My.MyProject.Forms.ПрофильГНБ_корректировка.TextBox7.Text)
        ground.Close()
    End Sub
End Class

''' <summary>
''' Turns a toolbar into a page switcher for TabControl4: each of thirteen button click handlers
''' selects one fixed tab page by index, 0 through 12. The handlers share no state and need no call
''' order, since the tab control itself keeps which page is shown.
''' </summary>
Public Class Form20
    ''' <summary>
    ''' Indices are positions in TabControl4's TabPages collection, so reordering, inserting or
    ''' removing pages in the designer changes which page each button opens.
    ''' </summary>
    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        Me.TabControl4.SelectedIndex = 0
    End Sub

    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        Me.TabControl4.SelectedIndex = 1
    End Sub

    Private Sub ToolStripButton19_Click(sender As Object, e As EventArgs) Handles ToolStripButton19.Click
        Me.TabControl4.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Button numbers do not follow page order: button 5 opens the fourth page (index 3), while
    ''' button 4 opens index 7.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Me.TabControl4.SelectedIndex = 3
    End Sub

    Private Sub ToolStripButton26_Click(sender As Object, e As EventArgs) Handles ToolStripButton26.Click
        Me.TabControl4.SelectedIndex = 4
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Me.TabControl4.SelectedIndex = 5
    End Sub

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Me.TabControl4.SelectedIndex = 6
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Me.TabControl4.SelectedIndex = 7
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Me.TabControl4.SelectedIndex = 8
    End Sub

    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Me.TabControl4.SelectedIndex = 9
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        Me.TabControl4.SelectedIndex = 10
    End Sub

    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        Me.TabControl4.SelectedIndex = 11
    End Sub

    ''' <summary>
    ''' Index 12 is the thirteenth page, the highest index any button here sets.
    ''' </summary>
    Private Sub ToolStripButton28_Click(sender As Object, e As EventArgs) Handles ToolStripButton28.Click
        Me.TabControl4.SelectedIndex = 12
    End Sub
End Class

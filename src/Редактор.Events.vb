''' <summary>
''' Handlers of the route editor that its pieces leave unwritten: closing, keys, window place,
''' the specification and symbol modes, the two sorts, the installed span length and the pole
''' number range.
''' </summary>
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>Closing by the user only hides the editor, so its table stays loaded.</summary>
    Private Sub Редактор_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>Escape drops the current cell and the selection.</summary>
    Private Sub Редактор_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        End If
    End Sub

    ''' <summary>Places the editor across the lower half of its screen.</summary>
    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        Dim wa As Rectangle = Screen.FromControl(Me).WorkingArea
        Me.WindowState = FormWindowState.Normal
        Me.SetBounds(wa.Left, wa.Top + wa.Height \ 2, wa.Width, wa.Height - wa.Height \ 2)
    End Sub

    ''' <summary>Specification changes go with (SPE = 1) or without (SPE = 0) the drawing's specification.</summary>
    Private Sub ToolStripMenuItem45_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem45.Click, ToolStripMenuItem46.Click
        SPE = If(sender Is ToolStripMenuItem45, 1, 0)
        ToolStripMenuItem45.Checked = SPE = 1
        ToolStripMenuItem46.Checked = SPE = 0
    End Sub

    ''' <summary>Symbol changes go with (ZNA = 1) or without (ZNA = 0) the symbols on the route.</summary>
    Private Sub ToolStripMenuItem55_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem55.Click, ToolStripMenuItem56.Click
        ZNA = If(sender Is ToolStripMenuItem55, 1, 0)
        ToolStripMenuItem55.Checked = ZNA = 1
        ToolStripMenuItem56.Checked = ZNA = 0
    End Sub

    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click
        koff = 1
        SORTIROV()
        koff = 0
    End Sub

    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        koff = 1
        SORTIROVKOR()
        koff = 0
    End Sub

    ''' <summary>
    ''' A cell the user has edited in the table is compared with the drawing (IZMENENIE), which
    ''' marks its row as changed, so "2. Только изменения" saves it.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        IZMENENO(e.RowIndex)
    End Sub

    ''' <summary>
    ''' IZMENENIE reads an older pole's labels; a 2023 pole (Блок_ЛЭП_ПРО_Опора2023), whose data
    ''' stands in its record, is marked changed (column 3 yellow, a green one stays) as it is edited.
    ''' </summary>
    Private Sub IZMENENO(ByVal i As Integer)
        If DataGridView1(0, i).Tag <> "Блок_ЛЭП_ПРО_Опора2023" Then
            IZMENENIE(i)
        ElseIf DataGridView1(3, i).Style.BackColor <> Color.Green Then
            DataGridView1(3, i).Style.BackColor = Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' A pole's specification, branches or extra lines (columns 18, 19, 21) that the specification
    ''' window or "Применить к опорам" writes into a row mark it as changed in the same way.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        If koff = 0 And e.RowIndex >= 0 And (e.ColumnIndex = 18 Or e.ColumnIndex = 19 Or e.ColumnIndex = 21) Then IZMENENO(e.RowIndex)
    End Sub

    ''' <summary>
    ''' A right click opens the menu of the cell's column (marking rows, the installed length,
    ''' removing equipment); the grid under Mono doesn't show it itself.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        If e.Button <> MouseButtons.Right Or e.RowIndex < 0 Or e.ColumnIndex < 0 Or Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        DataGridView1.Columns(e.ColumnIndex).ContextMenuStrip?.Show(Cursor.Position)
    End Sub

    ''' <summary>The installed length takes digits, one separator and Backspace only.</summary>
    Private Sub ToolStripTextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox11.KeyPress
        If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = "," Or e.KeyChar = "." Or e.KeyChar = vbBack) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The installed length replaces the span length of the clicked row (stroka) and is shown
    ''' bold, as a length set by hand; the row is marked changed and the total recounted.
    ''' </summary>
    Private Sub ToolStripTextBox11_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox11.TextChanged
        Try
            If ToolStripTextBox11.Text = "" Or Not ToolStripTextBox11.Focused Then Exit Sub
            DataGridView1.Item(16, stroka).Value = ToolStripTextBox11.Text.Replace(".", ",")
            DataGridView1.Item(16, stroka).Style.Font = New Font("Times New Roman", 14, FontStyle.Bold)
            If DataGridView1.Item(3, stroka).Style.BackColor <> Color.Green Then DataGridView1.Item(3, stroka).Style.BackColor = Color.Yellow
            DLINA()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' "5. Номер опоры:" shows the range boxes "От опоры №" / "До опоры №" and filters the table
    ''' again, as its boxes change; SORTNOM keeps the rows numbered between min100 (MINMAS) and
    ''' max100 (MAXMAS).
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged, TextBox1.TextChanged, TextBox2.TextChanged
        GroupBox2.Visible = CheckBox1.Checked
        MINMAS(min100)
        MAXMAS(max100)
        ComboBox2_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>"До опоры №" (TextBox2) weighted as MINMAS weights "От опоры №"; empty, no bound.</summary>
    Sub MAXMAS(ByRef max100 As Double)
        max100 = 100000000
        Dim n() As String = System.Text.RegularExpressions.Regex.Split(TextBox2.Text, "[^0-9]+").Where(Function(t) t <> "").ToArray
        If n.Length = 1 Then max100 = CDbl(n(0)) * 100000
        If n.Length = 2 Then max100 = CDbl(n(0)) * 100000 + CDbl(n(1))
        If n.Length = 3 Then max100 = CDbl(n(0)) * 100000 + CDbl(n(1)) * 1000 + CDbl(n(2))
        If n.Length = 4 Then max100 = CDbl(n(0)) * 100000 + CDbl(n(1)) * 1000 + CDbl(n(2)) + CDbl(n(3)) / 1000
        If n.Length = 5 Then max100 = CDbl(n(0)) * 100000 + CDbl(n(1)) * 1000 + CDbl(n(2)) + CDbl(n(3)) / 1000 + CDbl(n(4)) / 100000
        If n.Length = 6 Then max100 = CDbl(n(0)) * 100000 + CDbl(n(1)) * 1000 + CDbl(n(2)) + CDbl(n(3)) / 1000 + CDbl(n(4)) / 100000 + CDbl(n(5)) / 10000000
    End Sub

    ''' <summary>
    ''' "Фильтр столбцов": a "Столбец-…" item ticked or cleared shows or hides the table column of
    ''' that heading.
    ''' </summary>
    Private Sub ToolStripMenuItem18_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.CheckedChanged, ToolStripMenuItem19.CheckedChanged, ToolStripMenuItem20.CheckedChanged, ToolStripMenuItem21.CheckedChanged, ToolStripMenuItem23.CheckedChanged, ToolStripMenuItem24.CheckedChanged, ToolStripMenuItem25.CheckedChanged, ToolStripMenuItem26.CheckedChanged, ToolStripMenuItem27.CheckedChanged, ToolStripMenuItem28.CheckedChanged, ToolStripMenuItem29.CheckedChanged, ToolStripMenuItem30.CheckedChanged, ToolStripMenuItem31.CheckedChanged, ToolStripMenuItem32.CheckedChanged, ToolStripMenuItem43.CheckedChanged, ToolStripMenuItem44.CheckedChanged, ToolStripMenuItem47.CheckedChanged, ToolStripMenuItem48.CheckedChanged, ToolStripMenuItem49.CheckedChanged, ToolStripMenuItem50.CheckedChanged, ToolStripMenuItem51.CheckedChanged, ToolStripMenuItem52.CheckedChanged
        Dim punkt = CType(sender, ToolStripMenuItem)
        For Each c As DataGridViewColumn In DataGridView1.Columns
            If "Столбец-" & c.HeaderText = punkt.Text Then c.Visible = punkt.Checked
        Next
    End Sub
End Class

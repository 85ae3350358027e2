Imports System.Drawing
Imports System.Reflection

' Handlers of listed events whose captions say what they do: the main window's pole
' status, colour by layer and wire list; the calculations window's wire list; the correction
' window's list of lines.
Public Class ListedEventsTests

    Private Shared Sub Vyzvat(ctl As Object, metod As String, args As Object)
        ctl.GetType().GetMethod(metod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {args})
    End Sub

    ' The status takes the colour the line keeps for it; a status with none keeps the colour;
    ' colour by layer leaves no colour to choose; the wire list keeps the clicked cell.
    <Fact>
    Public Sub MainWindowStatusColourAndWireList()
        Dim f = TELREVAN.My.MyProject.Forms.Form1
        Dim status = CType(f.Controls.Find("ComboBox20", True).Single(), ComboBox)
        Dim cvet = CType(f.Controls.Find("Button11", True).Single(), Button)
        Dim sloy = CType(f.Controls.Find("CheckBox7", True).Single(), CheckBox)
        Assert.Equal("Существующая опора", status.Items(1))
        f.MAScolor(0, 1) = "" : f.MAScolor(1, 1) = CStr(Color.Red.ToArgb()) : f.MAScolor(2, 1) = ""
        cvet.ForeColor = Color.Blue
        status.SelectedIndex = 1
        Assert.Equal(Color.Red.ToArgb(), cvet.ForeColor.ToArgb())
        status.SelectedIndex = 2
        Assert.Equal(Color.Red.ToArgb(), cvet.ForeColor.ToArgb())
        Vyzvat(sloy, "OnClick", EventArgs.Empty)
        Assert.False(cvet.Enabled)
        Vyzvat(sloy, "OnClick", EventArgs.Empty)
        Assert.True(cvet.Enabled)
        Dim provoda = CType(f.Controls.Find("DataGridView3", True).Single(), DataGridView)
        provoda.RowCount = 2
        Vyzvat(provoda, "OnCellMouseDown", New DataGridViewCellMouseEventArgs(1, 1, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
        Assert.Equal({1, 1}, {f.rr, f.colum})
    End Sub

    ' Removing a wire rebuilds the project's poles for the wires left; the last wire stays. The
    ' circuit chosen is the one shown and worked on once "Показать" is pressed.
    <Fact>
    Public Sub CalculationsWireIsRemoved()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim baza As DataGridView = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3
        If baza.ColumnCount < 25 Then baza.ColumnCount = 25
        For Each opora In {"П1*1", "П2*2"}
            Dim i As Integer = baza.Rows.Add()
            baza(1, i).Value = opora.Split("*"c)(0) : baza(2, i).Value = "Промежуточная"
            baza(3, i).Value = opora.Split("*"c)(1) : baza(11, i).Value = "ПРОЕКТ36"
        Next
        Using f As New TELREVAN.Form2()
            f.ComboBox100.Items.Add("ПРОЕКТ36")
            f.ComboBox100.SelectedItem = "ПРОЕКТ36"
            f.DataGridView3.RowCount = 2
            Vyzvat(f.DataGridView3, "OnCellClick", New DataGridViewCellEventArgs(3, 0))
            Assert.Equal(1, f.DataGridView3.RowCount)
            Assert.Equal("Провод (1 шт.)", f.DataGridView3.Columns(0).HeaderText)
            Assert.Equal({"ПРОЕКТ36", "П1"}, f.DataGridView2.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
            f.rr1 = 0
            f.ToolStripMenuItem14.PerformClick()
            Assert.Equal(1, f.DataGridView3.RowCount)
            f.ComboBox8.Items.AddRange({"1", "Все"})
            f.chep = "1"
            f.ComboBox8.SelectedItem = "Все"
            Assert.Equal(Color.Yellow, f.Button3.BackColor)
            Vyzvat(f.Button3, "OnClick", EventArgs.Empty)
            Assert.Equal({"Все", Color.Green.Name}, {f.chep, f.Button3.BackColor.Name})
        End Using
    End Sub

    ' The list of lines gives the pole its line; several lines checked give none.
    <Fact>
    Public Sub CorrectionLineFromListOfLines()
        Dim f = TELREVAN.My.MyProject.Forms.Form1
        f.ComboBox6.Items.Clear()
        f.ComboBox6.Items.AddRange({"VL1", "VL2"})
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.TextBox6V.Text = "VL1"
        For Each vybor In {({1}), ({0, 1})}
            Vyzvat(k.Button3V, "OnClick", EventArgs.Empty)
            Dim spisok = TELREVAN.My.MyProject.Forms.Линии
            Assert.True(spisok.Visible)
            For i As Integer = 0 To spisok.CheckedListBox1.Items.Count - 1
                spisok.CheckedListBox1.SetItemChecked(i, vybor.Contains(i))
            Next
            spisok.Button1.PerformClick()
            Assert.Equal("VL2", k.TextBox6V.Text)
        Next
    End Sub
End Class

' The cable route editor's "4. Фильтрация номеров" (ComboBox3) with its range boxes "От точки №"
' (TextBox1) and "До точки №" (TextBox2), through the editor's own filter handlers.
Public Class CableEditorNumberFilterTests
    ' The table as ЗАГРУЗИТЬ leaves it: every filter at "!Все", one row a route element.
    Private Shared Function Редактор(rows As String()()) As TELREVAN.Кабель_редактор
        Dim editor As TELREVAN.Кабель_редактор = TELREVAN.My.MyProject.Forms.Кабель_редактор
        editor.Show()
        For Each c In {editor.ComboBox1, editor.ComboBox2, editor.ComboBox4}
            c.Items.Clear()
            c.Items.Add("!Все")
            c.Text = "!Все"
        Next
        Dim g As DataGridView = editor.DataGridView1
        g.Rows.Clear()
        For Each row In rows
            Dim r = g.Rows.Add()
            g(1, r).Value = True
            g(3, r).Value = row(0)
            g(4, r).Value = "КЛ-1"
            g(6, r).Value = row(1)
            g(14, r).Value = row(2)
            If row(1) = "Муфта" Then g(15, r).Value = row(3) = "1"
        Next
        editor.koff = 0
        Return editor
    End Function

    Private Shared Function Видимые(editor As TELREVAN.Кабель_редактор) As String()
        Return editor.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible).Select(Function(r) CStr(r.Cells(3).Value)).ToArray()
    End Function

    ' Choosing "Номер точки" shows the range boxes, and a range keeps the points inside it.
    <Fact>
    Public Sub PointNumberRangeShowsItsBoxesAndFilters()
        Dim editor = Редактор({({"1", "Кабельная линия", ""}), ({"2", "Кабельная линия", ""}), ({"3", "Кабельная линия", ""}), ({"4", "Кабельная линия", ""})})
        editor.ComboBox3.SelectedIndex = 1
        Assert.True(editor.TextBox1.Visible)
        editor.TextBox1.Text = "2"
        editor.TextBox2.Text = "3"
        Assert.Equal({"2", "3"}, Видимые(editor))
        editor.Close()
    End Sub

    ' "Номер муфты" reads the couplings' labels (М-1, М-2): the table keeps what lies between them
    ' and stays shown.
    <Fact>
    Public Sub CouplingNumberRangeKeepsRowsBetweenCouplings()
        Dim editor = Редактор({({"1", "Кабельная линия", ""}), ({"1.1", "Муфта", "М-1", "0"}), ({"2", "Кабельная линия", ""}), ({"2.1", "Муфта", "М-2", "1"}), ({"3", "Кабельная линия", ""})})
        editor.ComboBox3.SelectedIndex = 2
        editor.TextBox1.Text = "1"
        editor.TextBox2.Text = "2"
        Assert.True(editor.DataGridView1.Visible)
        Assert.Equal({"1.1", "2", "2.1"}, Видимые(editor))
        editor.Close()
    End Sub

    ' A label without digits (a crossing's "ГНБ") is passed over by every filter of the table:
    ' each keeps the rows between М-1 and М-2 and shows the table.
    <Fact>
    Public Sub LabelWithoutDigitsKeepsCouplingRange()
        Dim editor = Редактор({({"1", "Кабельная линия", ""}), ({"1.1", "Муфта", "М-1", "0"}), ({"2", "Кабельная линия", ""}), ({"2.1", "Муфта", "М-2", "1"}), ({"2.2", "Закрытый переход", "ГНБ"}), ({"3", "Кабельная линия", ""})})
        editor.ComboBox1.Items.Add("КЛ-1")
        editor.ComboBox2.Items.Add("АПвПу")
        editor.ComboBox3.SelectedIndex = 2
        For Each шаги In New Action()() {
                New Action() {Sub() editor.TextBox1.Text = "1", Sub() editor.TextBox2.Text = "2"},
                New Action() {Sub() editor.TextBox1.Text = "", Sub() editor.TextBox1.Text = "1"},
                New Action() {Sub() editor.ComboBox1.SelectedIndex = 1},
                New Action() {Sub() editor.ComboBox2.SelectedIndex = 1, Sub() editor.ComboBox2.SelectedIndex = 0},
                New Action() {Sub() editor.CheckBox2.Checked = False, Sub() editor.CheckBox2.Checked = True},
                New Action() {Sub() editor.CheckBox3.Checked = False, Sub() editor.CheckBox3.Checked = True},
                New Action() {Sub() editor.CheckBox4.Checked = False, Sub() editor.CheckBox4.Checked = True},
                New Action() {Sub() editor.CheckBox5.Checked = Not editor.CheckBox5.Checked}}
            For Each шаг In шаги
                шаг()
            Next
            Assert.True(editor.DataGridView1.Visible)
            Assert.Equal({"1.1", "2", "2.1"}, Видимые(editor))
        Next
        editor.Close()
    End Sub
End Class

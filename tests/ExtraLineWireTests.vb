' "Нарисовать ВЛ" with a line added on the "Добавить" tab: the wire chosen in its grid reaches the
' poles' added lines (the first commit's DataGridView22_CurrentCellDirtyStateChanged, which Mono
' never raises for a combo cell), so each drawn pole carries it in attribute 13.
Public Class ExtraLineWireTests
    <Fact>
    Public Sub DrawnPolesCarryTheAddedLine()
        Dim exe As String = Path.GetDirectoryName(GetType(ExtraLineWireTests).Assembly.Location)
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(exe, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.Show()
            main.BLOCK2023 = 0
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "ТК-50"
            main.TabControl3.SelectedIndex = 1
            main.ToolStripMenuItem20.PerformClick()
            ' The person opens the new row's cell and chooses the wire from its list.
            Dim grid As DataGridView = main.DataGridView22
            grid.CurrentCell = grid(0, 0)
            grid.BeginEdit(True)
            Dim spisok = CType(grid.EditingControl, ComboBox)
            spisok.SelectedIndex = 0
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(spisok, {EventArgs.Empty})
            Application.DoEvents()
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim linii = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед").
                Select(Function(p) CStr(p.GetAttributes()(13).TextString)).ToList()
            Assert.Equal({"СИП-2 3х35+1х54,6", "СИП-2 3х35+1х54,6", "СИП-2 3х35+1х54,6"}, linii)
            main.Hide()
        End Using
    End Sub
End Class

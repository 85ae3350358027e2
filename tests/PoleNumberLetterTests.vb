' A pole number that is not a whole number ("y7") is kept on every older pole, as the 2023
' pole keeps it, and "Нарисовать ВЛ" draws the whole line and offers the specification window,
' whose choice brings the main window back.
Public Class PoleNumberLetterTests
    <Fact>
    Public Sub LetterInNumberDrawsWholeLine()
        Dim baza As String = Path.GetDirectoryName(GetType(PoleNumberLetterTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = 0
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "PN5" : main.ПрефОоры.Text = "W-" : main.НомОпоры.Text = "y7"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "60,0", "120,40", ""}, Sub() main.ToolStripButton4.PerformClick())
            Dim opory = DirectCast(doc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.ObjectName = "AcDbBlockReference" AndAlso o.Name = "Блок_Опора_Нилед").ToList()
            Assert.Equal({"{\LW-y7}\PА1", "{\LW-y7}\PУА1", "{\LW-y7}\PА1"}, opory.Select(Function(o) CStr(o.GetAttributes()(1).TextString)).ToArray())
            Assert.True(TELREVAN.My.MyProject.Forms.Меню.Visible)
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            main.Hide()
        End Using
    End Sub
End Class

' "Нарисовать ВЛ" on a line of older poles gives each pole's wire and span labels (attributes 0
' and 5) the wire label height RAZprovod, as the branch routines and "Оформить трассу" do and as
' "Продолжить ВЛ" reads it back from the pole picked.
Public Class WireLabelHeightTests
    <Fact>
    Public Sub DrawnOlderPolesTakeTheWireLabelHeight()
        Dim exe As String = Path.GetDirectoryName(GetType(WireLabelHeightTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(exe, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(exe, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = 0
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim vysota As Double = CDbl(main.RAZprovod)
            Dim opory = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед").ToList()
            Assert.Equal(3, opory.Count)
            Assert.True(vysota > 0)
            Assert.All(opory, Sub(p) Assert.Equal({vysota, vysota}, {CDbl(p.GetAttributes()(0).Height), CDbl(p.GetAttributes()(5).Height)}))
            main.Hide()
        End Using
    End Sub
End Class

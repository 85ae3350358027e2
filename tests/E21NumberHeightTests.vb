' J6: "H" beside a 2023 pole's number in the line properties shows and sets the height of the
' number the pole shows (attribute 6, kept in the hidden attribute 1 as well); it showed 0 and set
' only the hidden one.
Public Class E21NumberHeightTests

    <Fact>
    Public Sub NumberHeightIsTheShownLabels()
        Dim baza As String = Path.GetDirectoryName(GetType(E21NumberHeightTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = 1
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1"
            main.ПрефОоры.Text = "N-"
            main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim opora = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(e) e.ObjectName = "AcDbBlockReference")
            doc.SendCommand("_SELECT" & vbCr & "(handent """ & opora.Handle & """)" & vbCr)
            Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
            k.Show()
            k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
            k.ButtonHV.PerformClick()
            Assert.Equal("2,5", k.ToolStripTextBoxV1.Text)
            k.ToolStripTextBoxV1.Text = "5"
            Assert.Equal(5.0, CDbl(opora.GetAttributes()(6).Height))
            k.ContextMenuStripV1.Hide()
            k.Hide()
            main.Hide()
        End Using
    End Sub
End Class

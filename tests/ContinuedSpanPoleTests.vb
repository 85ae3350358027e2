' A 2023 line continued ("Продолжить ВЛ") along the same spans as it was drawn gets poles of its
' own: its first new pole is the straight pole its turn asks for, not a copy of the pole it goes on
' from, because each run starts without the last run's span (RISOVANIE2023, as the other callers of
' RISOVANIEpol2023 start).
Public Class ContinuedSpanPoleTests

    <Fact>
    Public Sub FirstContinuedPoleIsItsOwn()
        Dim baza As String = Path.GetDirectoryName(GetType(ContinuedSpanPoleTests).Assembly.Location)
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
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim at = Function(x As Double) CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso CDbl(e.InsertionPoint(0)) = x AndAlso CDbl(e.InsertionPoint(1)) = 0)
            MainWindowTests.WithPicks({at(200).Handle & " 200,0", "300,0", "400,0", ""}, Sub() main.ToolStripButton5.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Assert.Equal("П1", CStr(at(300).GetAttributes()(5).TextString))
            main.Hide()
        End Using
    End Sub
End Class

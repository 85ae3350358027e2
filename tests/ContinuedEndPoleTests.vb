' A 2023 line continued from its end pole ("Продолжить ВЛ") shows the span out of that pole: the
' end pole, drawn as a copy of the line's first pole, keeps its "only pole" kind in its record as in
' its block, so PRODOL2023 turns it back into a pole with a span.
Public Class ContinuedEndPoleTests

    <Fact>
    Public Sub ContinuedEndPoleDrawsItsSpan()
        Dim baza As String = Path.GetDirectoryName(GetType(ContinuedEndPoleTests).Assembly.Location)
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
            Dim last = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso CDbl(e.InsertionPoint(0)) = 200)
            Assert.Equal("5. Стойка (только опора)", CStr(last.GetDynamicBlockProperties()(5).value))
            MainWindowTests.WithPicks({last.Handle & " 200,0", "300,0", ""}, Sub() main.ToolStripButton5.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Assert.DoesNotContain("только опора", CStr(last.GetDynamicBlockProperties()(5).value))
            main.Hide()
        End Using
    End Sub
End Class

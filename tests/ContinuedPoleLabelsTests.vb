' A 2023 line continued from its end pole ("Продолжить ВЛ") at a turn: that pole takes the new
' span as every pole takes its own, its wire labels (attributes 2 and 7) along the span and its span
' leader (properties 34/35) at the span's middle.
Public Class ContinuedPoleLabelsTests

    <Fact>
    Public Sub ContinuedEndPoleTurnsItsLabelsToTheNewSpan()
        Dim baza As String = Path.GetDirectoryName(GetType(ContinuedPoleLabelsTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = 1
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim last = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso CDbl(e.InsertionPoint(0)) = 100)
            MainWindowTests.WithPicks({last.Handle & " 100,0", "200,100", ""}, Sub() main.ToolStripButton5.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Assert.Equal(Math.PI / 4, CDbl(last.GetAttributes()(7).Rotation), 6)
            Assert.Equal({50.0, 50.0}, {CDbl(last.GetDynamicBlockProperties()(34).value), CDbl(last.GetDynamicBlockProperties()(35).value)})
            main.Hide()
        End Using
    End Sub
End Class

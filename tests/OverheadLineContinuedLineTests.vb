' "Продолжить ВЛ" goes on with the line of the pole picked, whatever line the window names:
' the line's saved parameters are taken up (LINVIBOR), as the line name box's menu takes them.
Public Class OverheadLineContinuedLineTests
    <Fact>
    Public Sub ContinuedLineIsThePickedPolesLine()
        Dim baza As String = Path.GetDirectoryName(GetType(OverheadLineContinuedLineTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1"
            main.ПрефОоры.Text = "N-"
            main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", "200,100", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            doc.SummaryInfo.AddCustomInfo("Построение_TALRIVIO", "ВЛИ 0,4кВ СИП^VL1^^N-^СИП-2 3х35+1х54,6^0*40*40*40*40*40*40*40*40*40*40*40*20*0*40^П1@0@0@ОП@@@@ВЛИ 0,4кВ СИП#УП1@30@0@ОУП@@@@ВЛИ 0,4кВ СИП#УА1@90@0@ОУА@@@@ВЛИ 0,4кВ СИП#А1@0@0@ОА@@@@ВЛИ 0,4кВ СИП^0*0*0**00*трос^2*****")
            Dim last = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед" AndAlso CDbl(e.InsertionPoint(0)) = 200)
            main.TextBox1.Text = "VL2"
            main.ПрефОоры.Text = "M-"
            MainWindowTests.WithPicks({last.Handle, "300,150", ""}, Sub() main.ToolStripButton5.PerformClick())
            Dim nova = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед" AndAlso CDbl(e.InsertionPoint(0)) = 300)
            Assert.Equal("VL1 VL1 {\LN-4}\PА1", nova.Layer & " " & nova.GetAttributes()(4).TextString & " " & nova.GetAttributes()(1).TextString)
            Assert.Equal("VL1", main.TextBox1.Text)
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            main.Hide()
        End Using
    End Sub
End Class

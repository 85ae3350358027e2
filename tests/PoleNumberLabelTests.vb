' A 2023 line drawn from the start shows each pole's number once: attribute 6 carries it, and
' attribute 1, which the code fills too at the end pole and shows only when the label settings move
' the number there (VSTAVKABLock2023), stays hidden as the line template defines it.
Public Class PoleNumberLabelTests

    <Fact>
    Public Sub EachPoleShowsItsNumberOnce()
        Dim baza As String = Path.GetDirectoryName(GetType(PoleNumberLabelTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            Dim pole = Function(name As String) main.Controls.Find(name, True).Single()
            main.BLOCK2023 = 1
            pole("ComboBox1").Text = "ВЛИ 0,4кВ СИП"
            CType(pole("DataGridView2"), DataGridView)(0, 0).Value = "СИП-2 3х35+1х54,6"
            pole("TextBox1").Text = "VL1"
            pole("ПрефОоры").Text = "N-"
            pole("НомОпоры").Text = "1"
            pole("ComboBox19").Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() CType(pole("ToolStrip2"), ToolStrip).Items("ToolStripButton4").PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim shown As New List(Of String)
            For Each e In CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(o) o.ObjectName = "AcDbBlockReference" AndAlso o.Layer = "VL1")
                For Each a In e.GetAttributes()
                    If Not a.Invisible AndAlso CStr(a.TextString).StartsWith("N-") Then shown.Add(CStr(a.TextString))
                Next
            Next
            shown.Sort()
            Assert.Equal({"N-1", "N-2", "N-3"}, shown.ToArray())
            main.Hide()
        End Using
    End Sub
End Class

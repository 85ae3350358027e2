' Connecting couplings 100 m apart on sections of 100 and 60 m: the point at the end of the
' first section goes to the start of the second, so "Вставить муфту в файл" offers it 0 m from
' point 2; at 100,0 m of the 100 m section the insertion refused it ("Расстояние от точки д.б.
' меньше участка трассы!!!").
Public Class CouplingAtSectionEndTests
    <Fact>
    Public Sub CouplingAtSectionEndGoesToNextSectionStart()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim ed = TELREVAN.My.MyProject.Forms.Кабель_редактор
        Try
            ed.Show()
            Dim g As DataGridView = ed.DataGridView1
            ed.koff = 1
            g.RowCount = 2
            For r = 0 To 1
                g(1, r).Value = True : g(3, r).Value = CStr(r + 1) : g(4, r).Value = "KL1" : g(6, r).Value = "Кабельная линия"
                g(8, r).Value = If(r = 0, "100,00", "60,00") : g(18, r).Value = ""
            Next
            ed.koff = 0
            Using f As New TELREVAN.Кабель_редактор9()
                f.RASSTANOVKA(100)
            End Using
            Assert.Equal("", g(19, 0).Value & "")
            ed.stroka = 1
            ed.ToolStripMenuItem12.PerformClick()
            Assert.Equal("0", TELREVAN.My.MyProject.Forms.Кабель_редактор8.TextBox1.Text)
        Finally
            TELREVAN.My.MyProject.Forms.Кабель_редактор8.Dispose()
            ed.Dispose()
        End Try
    End Sub
End Class

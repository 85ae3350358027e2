Imports System.Data.SQLite

' "Нарисовать ВЛ" with a rope (Трос tab) on a line of older poles: each pole whose catalogue
' circuit (Цепь) holds "+1" carries the rope in attribute 18, as the branch routines (MAGOTVETV,
' SUCHOTVETV) write it and the rope's readers (wire lengths, calculations) read it.
Public Class RopeOnOlderPolesTests
    <Fact>
    Public Sub DrawnOlderPolesCarryTheRope()
        Dim baza As String = Path.Combine(Path.GetTempPath(), "telrevan_rope_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(baza)
        Dim exe As String = Path.GetDirectoryName(GetType(RopeOnOlderPolesTests).Assembly.Location)
        File.Copy(Path.Combine(exe, "База", "DatabaseLEPPRO.db"), Path.Combine(baza, "DatabaseLEPPRO.db"))
        Using connection As New SQLiteConnection("Data Source=" & Path.Combine(baza, "DatabaseLEPPRO.db")), command As New SQLiteCommand("UPDATE Опора SET Цепь = '1+1'", connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        SQLiteConnection.ClearAllPools()
        TELREVAN.My.MySettings.Default.ПутьБД = baza
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(exe, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = 0
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "ТК-50"
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim trosy = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед").
                Select(Function(p) CStr(p.GetAttributes()(18).TextString)).ToList()
            Assert.Equal({"ТК-50", "ТК-50", "ТК-50"}, trosy)
            main.Hide()
        End Using
    End Sub
End Class

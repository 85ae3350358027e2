Imports System.Data.SQLite

' A line saved with its rope (Трос) is taken up with that rope: "Линии" - "Загрузить" chooses
' the saved rope mark in the rope list (ComboBox19), which holds the catalogue's ropes.
Public Class OverheadLineRopeTests
    <Fact>
    Public Sub SavedLineKeepsItsRope()
        Dim baza As String = Path.Combine(Path.GetTempPath(), "telrevan_rope_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(baza)
        Dim db As String = Path.Combine(baza, "DatabaseLEPPRO.db")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(OverheadLineRopeTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), db)
        Using connection As New SQLiteConnection("Data Source=" & db), command As New SQLiteCommand("INSERT INTO Провод (Номер, TELREVAN, [Марка провода], Изготовитель, Проект) VALUES (7, 'Трос', 'ТК-50', 'ЗаводТросов', '1')", connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        SQLiteConnection.ClearAllPools()
        TELREVAN.My.MySettings.Default.ПутьБД = baza
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = MainWindowTests.OpenDrawing()
            doc.SummaryInfo.AddCustomInfo("Построение_TALRIVIO", "ВЛИ 0,4кВ СИП^VL1^^N-^СИП-2 3х35+1х54,6^0*40*40*40*40*40*40*40*40*40*40*40*20*0*40^П1@0@0@ОП@@@@ВЛИ 0,4кВ СИП#УП1@30@0@ОУП@@@@ВЛИ 0,4кВ СИП#УА1@90@0@ОУА@@@@ВЛИ 0,4кВ СИП#А1@0@0@ОА@@@@ВЛИ 0,4кВ СИП^0*0*0**00*ТК-50^0*****")
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.progIDstr = "AutoCAD.Application"
            main.ComboBox19.Text = ""
            Dim otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal).ToList()
                                           If TypeOf okno Is TELREVAN.Редактор_линий Then
                                               okno.Controls.OfType(Of ListBox)().Single().SelectedItem = "VL1"
                                               okno.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Загрузить").PerformClick()
                                           Else
                                               okno.DialogResult = DialogResult.Yes
                                           End If
                                       Next
                                   End Sub
            otvet.Start()
            GetType(TELREVAN.Form1).GetMethod("Button2_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
            otvet.Stop()
            Assert.Equal("VL1", main.TextBox1.Text)
            Assert.Equal("ТК-50", main.ComboBox19.Text)
            main.Hide()
        End Using
    End Sub
End Class

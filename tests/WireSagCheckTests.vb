Public Class WireSagCheckTests
    ' "Проверка провода" keeps the sag the line holds (field 16, as the profile editor writes
    ' it). A 60 m span of СИП-2 3х35+1х54,6 (480 kg/km, 26 mm, neutral 54,6 mm², 17,5 kN) at
    ' 20 m/s, weight 4,709 N/m and wind 250·0,026 = 6,5 N/m, is strung at 128,21 MPa with
    ' f = 8,027/54,6·60²/(8·128,21) = 0,516 m; tightened to 0,50 m it holds
    ' 0,14700·3600/(8·0,5) = 132,30 MPa: "Превышено!" and the message.
    <Fact>
    Public Sub TightenedSagExceeds()
        Using m As New TELREVAN.Механика()
            m.Show()
            m.DataGridView8P.Rows.Add(True, "Провод", "СИП-2 3х35+1х54,6", True, "1")
            m.ToolStripButton1.PerformClick()
            m.ToolStripButton1.PerformClick()
            m.DataGridView2P.Item(2, 8).Value = "60"
            m.MASPROVODP(0) = "480^26^1^54,6^-50^50^-20^20000^0,0000208^17,5^^^^^Провод^СИП-2 3х35+1х54,6^0,50"
            m.TextBox4.Text = "20"
            Dim soobshcheniya As New List(Of String)
            Dim otvet As New Timer With {.Interval = 300}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                           soobshcheniya.Add(okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno))
                                           okno.DialogResult = DialogResult.OK
                                       Next
                                   End Sub
            otvet.Start()
            m.ToolStripButton7.PerformClick()
            otvet.Stop()
            Assert.Equal({"L = 60,0 м, f = 0,50 м", "132,30", "128,21", "Превышено!"}, {m.DataGridView5R.Item(1, 0).Value, m.DataGridView5R.Item(2, 0).Value, m.DataGridView5R.Item(3, 0).Value, m.DataGridView5R.Item(4, 0).Value})
            Assert.Equal({"Напряжение в проводе превышает допустимое!!!"}, soobshcheniya)
        End Using
    End Sub
End Class

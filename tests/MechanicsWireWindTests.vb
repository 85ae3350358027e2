Public Class MechanicsWireWindTests
    ' The loads on a pole take the wind on a wire without ice from the wire's load record
    ' (field 2): СИП-2 (26 mm) at 25 m/s, 390,625·0,026 = 10,156 N/m over the wind span 25 m of
    ' the end pole of a 50 m span gives 253,90 N, not the span alone.
    <Fact>
    Public Sub WindOnWireWithoutIce()
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            m.Show()
            m.DataGridView8.Rows.Add("1", "СИП-2 3х35+1х54,6")
            m.DataGridView8P.Rows.Add(True, "Провод", "СИП-2 3х35+1х54,6", True, "1")
            m.DataGridView81.Rows.Add("1", "СИП-2 3х35+1х54,6", "СИП-2 3х35+1х54,6", "", "1")
            m.MASPROVODP(0) = "480^26^1^54,6^-50^50^-20^20000^0,0000208^17,5^^^^^Провод^СИП-2 3х35+1х54,6^"
            m.ToolStripButton1.PerformClick()
            m.ToolStripButton1.PerformClick()
            m.DataGridView1P.Item(1, 5).Tag = "Крюк*7000*300*1^"
            m.DataGridView2P.CurrentCell = m.DataGridView2P.Item(1, 0)
            m.ToolStripButton3.PerformClick()
            Using f = Application.OpenForms.OfType(Of TELREVAN.Механика_нагрузки)().Single()
                For Each box In {f.TextBox1, f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6, f.TextBox7, f.TextBox8, f.TextBox9, f.TextBox10, f.TextBox11, f.TextBox12, f.TextBox13, f.TextBox14}
                    box.Text = "1"
                Next
                Assert.Equal("25,00", f.TextBox15.Text)
                Assert.Equal("253,90", f.TextBoxP6.Text)
            End Using
        Finally
            m.Dispose()
        End Try
    End Sub

    ' A wire of conductor 10 placed on the pole is listed once in its loads, not also under
    ' conductor 1, whose number begins the same.
    <Fact>
    Public Sub WireOfConductorTenIsNotTakenForOne()
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            m.Show()
            For n As Integer = 1 To 10
                m.DataGridView8.Rows.Add(CStr(n), "СИП-2 3х35+1х54,6")
            Next
            m.DataGridView8P.Rows.Add(True, "Провод", "СИП-2 3х35+1х54,6", True, "1")
            m.DataGridView81.Rows.Add("1", "СИП-2 3х35+1х54,6", "СИП-2 3х35+1х54,6", "", "1")
            m.DataGridView81.Rows.Add("10", "СИП-4 4х16", "СИП-4 4х16", "", "10")
            m.MASPROVODP(0) = "480^26^1^54,6^-50^50^-20^20000^0,0000208^17,5^^^^^Провод^СИП-2 3х35+1х54,6^"
            m.ToolStripButton1.PerformClick()
            m.ToolStripButton1.PerformClick()
            m.DataGridView1P.Item(1, 5).Tag = "Крюк*7000*300*10^"
            m.DataGridView2P.CurrentCell = m.DataGridView2P.Item(1, 0)
            m.ToolStripButton3.PerformClick()
            Using f = Application.OpenForms.OfType(Of TELREVAN.Механика_нагрузки)().Single()
                For Each box In {f.TextBox1, f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6, f.TextBox7, f.TextBox8, f.TextBox9, f.TextBox10, f.TextBox11, f.TextBox12, f.TextBox13, f.TextBox14}
                    box.Text = "1"
                Next
                Assert.Equal({"СИП-4 4х16"}, f.ComboBoxR4.Items.Cast(Of String).ToArray())
            End Using
        Finally
            m.Dispose()
        End Try
    End Sub
End Class

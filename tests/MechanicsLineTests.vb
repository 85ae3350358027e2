Public Class MechanicsLineTests
    ' The wind load on the pole (item 1 of the loads) follows the wind of the mechanics
    ' window: q = qn·F·Kv·Nkr, F = W/4 at least 160, W = v²/1,6 or the pressure typed.
    <Fact>
    Public Sub WindLoadFollowsWindOfWindow()
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            m.Show()
            m.ToolStripButton1.PerformClick()
            m.ToolStripButton1.PerformClick()
            m.DataGridView1P.Item(1, 6).Value = "10"
            m.DataGridView2P.CurrentCell = m.DataGridView2P.Item(1, 0)
            m.ToolStripButton3.PerformClick()
            Using f = Application.OpenForms.OfType(Of TELREVAN.Механика_нагрузки)().Single()
                For Each box In {f.TextBox1, f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6, f.TextBox7, f.TextBox8, f.TextBox9, f.TextBox10, f.TextBox11, f.TextBox12, f.TextBox13, f.TextBox14}
                    box.Text = "1"
                Next
                m.TextBox4.Text = "40"
                f.RASCHET()
                ' 40² / 1,6 = 1000 Па, F = 250.
                Assert.Equal("250,00", f.TextBoxR1.Text)
                m.TextBox4.Text = "20"
                f.RASCHET()
                Assert.Equal("160,00", f.TextBoxR1.Text)
                m.TextBox5.Text = "1200"
                f.RASCHET()
                Assert.Equal("300,00", f.TextBoxR1.Text)
            End Using
        Finally
            m.Dispose()
        End Try
    End Sub

    ' A coefficient of the mechanics window typed with a point: each panel of the loads tells
    ' the user in its result line that it could not be computed, instead of a result.
    <Fact>
    Public Sub LoadsTellCoefficientThatIsNoNumber()
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            m.Show()
            m.ToolStripButton1.PerformClick()
            m.ToolStripButton1.PerformClick()
            m.DataGridView2P.CurrentCell = m.DataGridView2P.Item(1, 0)
            m.ToolStripButton3.PerformClick()
            Using f = Application.OpenForms.OfType(Of TELREVAN.Механика_нагрузки)().Single()
                For Each box In {f.TextBox1, f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6, f.TextBox7, f.TextBox8, f.TextBox9, f.TextBox10, f.TextBox11, f.TextBox12, f.TextBox13, f.TextBox14}
                    box.Text = "1"
                Next
                m.DataGridView14.Item(1, 3).Value = "1.1"
                f.RASCHET()
                Assert.All({f.LabelREZALT1.Text, f.LabelREZALT2.Text, f.LabelP14.Text}, Sub(t) Assert.Contains("Не удалось рассчитать", t))
            End Using
        Finally
            m.Dispose()
        End Try
    End Sub

    ' "Проверка провода" lists each span's wire with its sag, stress and verdict. The
    ' wire (СИП-2 of the catalogue: 480 kg/km, 26 mm, neutral 54,6 mm², 17,5 kN) is strung at
    ' its allowed stress 0,4·17500/54,6 = 128,21 MPa under the window's wind in the longest
    ' span 55 m: 25 m/s gives f = 0,605 m there, 0,605·(45/55)² = 0,41 m in the 45 m span, and
    ' under the same load γ·L²/(8·f) = 128,14 MPa in both spans.
    <Fact>
    Public Sub WireCheckListsEachSpan()
        Using m As New TELREVAN.Механика()
            m.Show()
            m.DataGridView8P.Rows.Add(True, "Провод", "СИП-2 3х35+1х54,6", True, "1")
            For i As Integer = 1 To 3
                m.ToolStripButton1.PerformClick()
            Next
            m.DataGridView2P.Item(2, 8).Value = "45"
            m.DataGridView2P.Item(4, 8).Value = "55"
            m.MASPROVODP(0) = "480^26^1^54,6^-50^50^-20^20000^0,0000208^17,5^^^^^Провод^СИП-2 3х35+1х54,6^"
            m.TextBox4.Text = "25"
            m.ToolStripButton7.PerformClick()
            Assert.Equal(2, m.DataGridView5R.RowCount)
            Assert.Equal("Оп.1 - Оп.2: СИП-2 3х35+1х54,6", m.DataGridView5R.Item(0, 0).Value)
            Assert.Equal({"L = 45,0 м, f = 0,41 м", "128,14", "128,21", "Норма"}, {m.DataGridView5R.Item(1, 0).Value, m.DataGridView5R.Item(2, 0).Value, m.DataGridView5R.Item(3, 0).Value, m.DataGridView5R.Item(4, 0).Value})
            Assert.Equal("L = 55,0 м, f = 0,61 м", m.DataGridView5R.Item(1, 1).Value)
        End Using
    End Sub
End Class

Public Class MechanicsTests
    ' A line of two poles with one wire: 100 kg/km, 50 mm², 10 kN, the given sag in m.
    Private Shared Sub Линия(m As TELREVAN.Механика, sag As String)
        m.ToolStripButton1.PerformClick()
        m.DataGridView8P.Rows.Add()
        m.DataGridView8P.Item(1, 0).Value = "СИП-2 3х50"
        m.DataGridView8.Rows.Add()
        m.DataGridView8.Item(1, 0).Value = "СИП-2 3х50"
        m.ToolStripButton1.PerformClick()
        m.DataGridView2P.Item(2, 8).Value = "100"
        m.MASPROVODP(0) = "100^10^50^0^-50^50^-20^0^0^10^^^^^^СИП-2^" & sag
    End Sub

    ' J11: wires placed on a pole through the wires dialog are stored on the pole and its row of
    ' results is restated.
    <Fact>
    Public Sub WiresPlacedOnPoleAreStored()
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            m.Show()
            Линия(m, "1")
            m.stolbec = 1
            Using d As New TELREVAN.Механика_провода()
                d.PROV = 1
                CType(d.DataGridView50.Columns(3), DataGridViewComboBoxColumn).Items.Add("СИП-2 3х50 - №1")
                d.Show()
                d.DataGridView50.Rows.Add()
                d.DataGridView50.Item(0, 0).Value = "Крюк"
                d.DataGridView50.Item(1, 0).Value = "9000"
                d.DataGridView50.Item(2, 0).Value = "0"
                d.DataGridView50.Item(3, 0).Value = "СИП-2 3х50 - №1"
                d.Button1.PerformClick()
            End Using
            Assert.Equal("Крюк*9000*0*1^", m.PROVOD1)
            Assert.Equal("Крюк*9000*0*1^", m.DataGridView1P.Item(1, 5).Tag)
            Assert.False(m.PictureBox1.Visible)
            Assert.Equal("Оп.1", m.DataGridView5R.Item(0, 0).Value)
        Finally
            m.Dispose()
        End Try
    End Sub

    ' The stress γ·L²/(8·f) is checked against 40 % of the breaking stress (80 MPa here).
    <Fact>
    Public Sub WireStressAgainstAllowed()
        Using m As New TELREVAN.Механика()
            Линия(m, "1")
            Dim vozvrat As Integer = -1
            m.RASCHETPROVOD1(1, 3, vozvrat)
            Assert.Equal(0, vozvrat)
            Assert.Equal(24.5, Double.Parse(CStr(m.DataGridView5R.Item(2, 0).Value).Replace(",", "."), Globalization.CultureInfo.InvariantCulture), 1)
            m.MASPROVODP(0) = m.MASPROVODP(0).Substring(0, m.MASPROVODP(0).LastIndexOf("^") + 1) & "0,25"
            m.RASCHETPROVOD1(1, 3, vozvrat)
            Assert.Equal(1, vozvrat)
            Assert.Equal("Превышено!", m.DataGridView5R.Item(4, 0).Value)
        End Using
    End Sub

    ' The check before rebuilding names a span without its length and a wire without its data.
    <Fact>
    Public Sub LineCheckFindsMissingData()
        Using m As New TELREVAN.Механика()
            Линия(m, "1")
            Dim text_err As String = Nothing
            m.PROVERKIRASCHETALINIA(text_err)
            Assert.Equal("", text_err)
            m.DataGridView2P.Item(2, 8).Value = ""
            m.PROVERKIRASCHETALINIA(text_err)
            Assert.Contains("длина пролёта", text_err)
            m.DataGridView2P.Item(2, 8).Value = "100"
            m.MASPROVODP(0) = "100^10"
            m.PROVERKIRASCHETALINIA(text_err)
            Assert.Contains("СИП-2 3х50", text_err)
        End Using
    End Sub
End Class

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

    ' Wires placed on a pole through the wires dialog are stored on the pole and its row of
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

    ' From a drawn line: the window opens on the main window's drawing and reads its poles,
    ' spans and wire (with the catalogue's data); the loads window of a pole with a wire placed on
    ' it gets its wind span and the wire's loads, and computes the moments.
    <Fact>
    Public Sub LoadsOnPoleOfDrawnLine()
        Dim block As New System.Text.StringBuilder("BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        For i As Integer = 0 To 20
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        For i As Integer = 0 To 9
            block.Append(vbTab & "DYNPROP" & vbTab & "Параметр" & i & vbTab & "0" & vbLf)
        Next
        Dim doc As Object = ProfilesTests.OpenDrawing(block.ToString())
        For Each pole In {({0.0, "А1", "N-1"}), ({100.0, "П1", "N-2"}), ({160.0, "А1", "N-3"})}
            Dim b As Object = doc.ModelSpace.InsertBlock(New Double() {CDbl(pole(0)), 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            b.Layer = "VL1"
            Dim att As Object = b.GetAttributes()
            att(3).TextString = "х(СИП-2 3х35+1х54,6)"
            att(5).TextString = pole(1)
            att(6).TextString = pole(2)
        Next
        Dim work As String = IO.Path.Combine(IO.Path.GetTempPath(), "telrevan_mech_" & Guid.NewGuid().ToString("N") & ".db")
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & work
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        TELREVAN.My.MyProject.Forms.Form1.Activdoc = doc
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            m.Show()
            Assert.Equal("VL1", m.ComboBox11.Text)
            Assert.Equal({"N-1", "N-2", "N-3"}, {m.DataGridView1P.Columns(1).HeaderText, m.DataGridView1P.Columns(3).HeaderText, m.DataGridView1P.Columns(5).HeaderText})
            Assert.Equal({"100,00", "60,00"}, {m.DataGridView2P.Item(2, 8).Value, m.DataGridView2P.Item(4, 8).Value})
            Assert.Equal({"ВЛИ 0,4кВ СИП", "П1"}, {m.DataGridView1P.Item(3, 2).Value, m.DataGridView1P.Item(3, 3).Value})
            Assert.Equal("СИП-2 3х35+1х54,6", m.DataGridView81.Item(1, 0).Value)
            Assert.StartsWith("480^26^", m.MASPROVODP(0))
            m.DataGridView1P.Item(3, 5).Tag = "Крюк*8000*0*1^"
            m.DataGridView1P.Item(3, 6).Value = "10"
            m.DataGridView2P.CurrentCell = m.DataGridView2P.Item(3, 0)
            m.ToolStripButton3.PerformClick()
            Dim f = Application.OpenForms.OfType(Of TELREVAN.Механика_нагрузки)().Single()
            Try
                Assert.Equal("80,00", f.TextBox15.Text)
                Assert.Equal("4,709*0*10,156*10,156", m.DataGridView1P.Item(3, 17).Tag)
                Assert.Equal("СИП-2 3х35+1х54,6 - №1", f.DataGridView50.Item(3, 0).Value)
                For Each box In {f.TextBox1, f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6, f.TextBox7, f.TextBox8, f.TextBox9, f.TextBox10, f.TextBox11, f.TextBox12, f.TextBox13, f.TextBox14}
                    box.Text = "1"
                Next
                f.TextBox16.Text = "80"
                ' q = qn·F·Kv·Nkr = 1·160·1·1 (the wind floor); the wire adds 10,156 N/m · 80 m to the
                ' horizontal forces, ql = (q + qn1·q)·Kh·Kw·γ = 320 N.
                Assert.Equal("160,00", f.TextBoxR1.Text)
                Assert.Equal("1132,48", f.TextBoxR9.Text)
            Finally
                f.Dispose()
            End Try
            ' The pole editor writes the pole's height back to its column.
            m.ToolStripButton2.PerformClick()
            Using p = Application.OpenForms.OfType(Of TELREVAN.Механика_Редактор_опоры)().Single()
                p.TextBox1.Text = "11"
                p.Button2.PerformClick()
            End Using
            Assert.Equal("11", m.DataGridView1P.Item(3, 6).Value)
            ' The profile editor works on the profile built from the line: it reads the spans from
            ' its blocks, a new number goes to the column and to the pole's label in the profile,
            ' a step up raises the pole's mark there, and the plan poles stay.
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                Assert.Equal("100,00", pr.TextBox4.Text)
                pr.TextBox2.Text = "7"
                Assert.Equal("7", m.DataGridView2P.Columns(1).HeaderText)
                Assert.StartsWith("{\LОпора №7}", m.Activdoc99.HandleToObject(m.DataGridView2P.Item(1, 0).Tag).GetAttributes()(1).TextString)
                pr.ToolStripComboBox2.Text = "2,5"
                pr.Button3.PerformClick()
                Assert.Equal("2,50", m.DataGridView2P.Item(1, 12).Value)
            End Using
            Assert.Equal({0.0, 0.0}, {CDbl(doc.HandleToObject(m.DataGridView1P.Item(1, 0).Tag).InsertionPoint(0)), CDbl(doc.HandleToObject(m.DataGridView1P.Item(1, 0).Tag).InsertionPoint(1))})
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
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

Public Class MechanicsGroundMarkTests
    ' "Отметка" of the mechanics window gives each pole of the drawn line the ground mark of
    ' the nearest label on the dialog's layers (Горизонтали), as the ground profile reads one.
    <Fact>
    Public Sub PolesTakeNearestGroundMark()
        Dim block As New System.Text.StringBuilder("BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        For i As Integer = 0 To 20
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        For Each t In {({"5A", "3,2", "152.3"}), ({"5B", "102,-4", "150,5"}), ({"5C", "60,0", "149"})}
            block.Append("ENTITY" & vbTab & t(0) & vbTab & "AcDbText" & vbTab & "*Model_Space" & vbTab & "Layer=Горизонтали" & vbTab & "InsertionPoint=" & t(1) & ",0" & vbTab & "TextString=" & t(2) & vbLf)
        Next
        Dim doc As Object = ProfilesTests.OpenDrawing(block.ToString())
        For Each x In {0.0, 100.0}
            Dim b As Object = doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            b.Layer = "VL1"
        Next
        TELREVAN.My.MyProject.Forms.Form1.Activdoc = doc
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            m.Show()
            Using timer As New Timer With {.Interval = 300}
                AddHandler timer.Tick, Sub()
                                           For Each d In Application.OpenForms.OfType(Of TELREVAN.Профиль_отметка)().ToList()
                                               d.Button1.PerformClick()
                                           Next
                                       End Sub
                timer.Start()
                m.ToolStripButton5.PerformClick()
            End Using
            Assert.Equal({"152,3", "150,5"}, {m.DataGridView2P.Item(1, 12).Value, m.DataGridView2P.Item(3, 12).Value})
            Assert.Equal("150,5", m.DataGridView1P.Item(3, 12).Value)
        Finally
            m.Dispose()
        End Try
    End Sub
End Class

Public Class MechanicsPoleWeightTests
    ' The loads window of a drawn П1 pole takes its post СВ95-3 from the catalogue (9500 mm,
    ' 0,75 t, 3 t·m, 2000 mm in the ground): above ground 0,75·7500/9500 t = 592 kg, 29,43 kN·m,
    ' 7,5 m and 2 m, and the pole's own weight 9,81·750 = 7357,5 N.
    <Fact>
    Public Sub LoadsTakePoleWeightFromCatalogue()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            Using p = MechanicsPoleMarkTests.Редактор(2, work)
            End Using
            m.DataGridView1P.Item(3, 5).Tag = "Крюк*7000*300*1^"
            m.ToolStripButton3.PerformClick()
            Using f = Application.OpenForms.OfType(Of TELREVAN.Механика_нагрузки)().Single()
                Assert.Equal({"592", "29,43", "7,50", "2,00"}, {f.TextBox1.Text, f.TextBox3.Text, f.TextBox4.Text, f.TextBox5.Text})
                For Each box In {f.TextBox2, f.TextBox6, f.TextBox7, f.TextBox8, f.TextBox9, f.TextBox10, f.TextBox11, f.TextBox13, f.TextBox14}
                    box.Text = "1"
                Next
                Assert.Equal("7357,50", f.TextBoxP1.Text)
            End Using
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub

    ' The loads window of a pole with no wire placed on it still gives the pole's own weight.
    <Fact>
    Public Sub LoadsOfPoleWithoutWireGivePoleWeight()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            Using p = MechanicsPoleMarkTests.Редактор(2, work)
            End Using
            m.ToolStripButton3.PerformClick()
            Using f = Application.OpenForms.OfType(Of TELREVAN.Механика_нагрузки)().Single()
                For Each box In {f.TextBox2, f.TextBox6, f.TextBox7, f.TextBox8, f.TextBox9, f.TextBox10, f.TextBox11, f.TextBox13, f.TextBox14}
                    box.Text = "1"
                Next
                Assert.Equal("7357,50", f.TextBoxP1.Text)
            End Using
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class

Public Class MechanicsPoleProjectTests
    ' The pole editor lists the catalogue's projects, so a drawn pole of the shipped project
    ' ВЛИ 0,4кВ СИП is not marked red as a project missing from the catalogue.
    <Fact>
    Public Sub PoleEditorListsCatalogueProjects()
        Dim work As String = Nothing
        Try
            Using p = MechanicsPoleMarkTests.Редактор(2, work)
                Assert.Equal({"ВЛИ 0,4кВ СИП"}, p.ComboBox1.Items.Cast(Of String)().ToArray())
                Assert.NotEqual(System.Drawing.Color.Red, p.Label1.BackColor)
            End Using
        Finally
            TELREVAN.My.MyProject.Forms.Механика.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class

Public Class MechanicsFirstPoleMarkTests
    ' Raising the first pole in the profile editor by 1 m takes its ground mark (a mark
    ' "1). Без бордюра") to the pole's new point, as at every other pole.
    <Fact>
    Public Sub GroundMarkFollowsFirstPole()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            Using p = MechanicsPoleMarkTests.Редактор(1, work)
            End Using
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsFirstPoleMarkTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                pr.ToolStripComboBox2.Text = "1"
                pr.Button3.PerformClick()
            End Using
            Dim pole As Object = m.Activdoc99.HandleToObject(m.DataGridView2P.Item(1, 0).Tag)
            Dim mark As Object = m.Activdoc99.HandleToObject(pole.GetAttributes()(10).TextString)
            Assert.Equal(CDbl(pole.InsertionPoint(1)), CDbl(mark.InsertionPoint(1)))
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class

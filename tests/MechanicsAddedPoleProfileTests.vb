Public Class MechanicsAddedPoleProfileTests
    ' A pole added with "Добавить опору" after the profile was built is in the profile that
    ' "Профиль..." opens next, so the profile editor shows and moves that pole: 50 m after N-3
    ' (it opened the older profile again, took another pole's block for the new one and wrote a
    ' wrong length over its span, 116,62 m in a run).
    <Fact>
    Public Sub ProfileHoldsAddedPole()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsPoleMarkTests.Редактор(1, work).Dispose()
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsAddedPoleProfileTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.ToolStripButton4.PerformClick()
            Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single().Dispose()
            m.ToolStripButton1.PerformClick()
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                pr.ToolStripComboBox1.SelectedIndex = 3
                Assert.Equal({"50,00", "50,00"}, {pr.TextBox1.Text, CStr(m.DataGridView2P.Item(6, 8).Value)})
            End Using
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class

Public Class MechanicsProfileScaleTests
    ' With the horizontal scale set to 1:2000 after the profile was built at 1:1000,
    ' "Профиль..." builds it again, so the profile editor reads the 100 m span as 100 m (it read
    ' the older profile at 1:2000: 200 m, written over the span).
    <Fact>
    Public Sub ProfileFollowsScale()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsPoleMarkTests.Редактор(1, work).Dispose()
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsProfileScaleTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.ToolStripButton4.PerformClick()
            Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single().Dispose()
            m.ComboBox7.SelectedIndex = 1
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                Assert.Equal({"100,00", "100,00"}, {pr.TextBox4.Text, CStr(m.DataGridView2P.Item(2, 8).Value)})
            End Using
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class

Public Class MechanicsProfileMarkTests
    ' Ground marks that "Отметка" gives the poles after the profile was built are those of
    ' the profile that "Профиль..." opens next (it opened the older one, at 0, and its editor
    ' wrote 0,00 back over the first pole's 152,3).
    <Fact>
    Public Sub ProfileTakesGroundMarks()
        Dim block As New System.Text.StringBuilder("BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        For i As Integer = 0 To 20
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        block.Append("ENTITY" & vbTab & "5A" & vbTab & "AcDbText" & vbTab & "*Model_Space" & vbTab & "Layer=Горизонтали" & vbTab & "InsertionPoint=3,2,0" & vbTab & "TextString=152.3" & vbLf)
        Dim doc As Object = ProfilesTests.OpenDrawing(block.ToString())
        For Each x In {0.0, 100.0}
            doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0).Layer = "VL1"
        Next
        TELREVAN.My.MyProject.Forms.Form1.Activdoc = doc
        Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsProfileMarkTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            m.Show()
            m.ToolStripButton4.PerformClick()
            Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single().Dispose()
            Using timer As New Timer With {.Interval = 300}
                AddHandler timer.Tick, Sub()
                                           For Each d In Application.OpenForms.OfType(Of TELREVAN.Профиль_отметка)().ToList()
                                               d.Button1.PerformClick()
                                           Next
                                       End Sub
                timer.Start()
                m.ToolStripButton5.PerformClick()
            End Using
            m.ToolStripButton4.PerformClick()
            Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single().Dispose()
            Assert.Equal("152,30", m.DataGridView2P.Item(1, 12).Value)
        Finally
            m.Dispose()
        End Try
    End Sub
End Class

Public Class MechanicsPoleEditorMarkTests
    ' A ground mark set in the pole editor after the profile was built is the one in the
    ' profile that "Профиль..." opens next (its editor wrote the older profile's 0,00 back).
    <Fact>
    Public Sub ProfileTakesPoleEditorMark()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsPoleMarkTests.Редактор(1, work).Dispose()
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsPoleEditorMarkTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.ToolStripButton4.PerformClick()
            Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single().Dispose()
            m.ToolStripButton2.PerformClick()
            Using p = Application.OpenForms.OfType(Of TELREVAN.Механика_Редактор_опоры)().Single()
                p.TextBox2.Text = "5"
                p.Button2.PerformClick()
            End Using
            m.ToolStripButton4.PerformClick()
            Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single().Dispose()
            Assert.Equal("5,00", m.DataGridView2P.Item(1, 12).Value)
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub

    ' So is a pole made anchor in the pole editor: the profile shows N-2 as an anchor
    ' ("2. Угловая"; the older profile kept "1. Промежуточная").
    <Fact>
    Public Sub ProfileTakesPoleEditorKind()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsPoleMarkTests.Редактор(2, work).Dispose()
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsPoleEditorMarkTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.ToolStripButton4.PerformClick()
            Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single().Dispose()
            m.ToolStripButton2.PerformClick()
            Using p = Application.OpenForms.OfType(Of TELREVAN.Механика_Редактор_опоры)().Single()
                p.ComboBox3.Text = "Анкерная"
                p.Button2.PerformClick()
            End Using
            m.ToolStripButton4.PerformClick()
            Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single().Dispose()
            Assert.Equal("2. Угловая", m.Activdoc99.HandleToObject(m.DataGridView2P.Item(3, 0).Tag).GetDynamicBlockProperties()(9).Value)
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class

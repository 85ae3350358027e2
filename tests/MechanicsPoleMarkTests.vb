Public Class MechanicsPoleMarkTests
    ' A drawn line of 2023 poles А1 N-1, П1 N-2, А1 N-3 (0, 100, 160 m) carrying СИП-2 3х35+1х54,6,
    ' with the shipped catalogue loaded; the mechanics window shown on it and the pole editor
    ' opened at pole number n.
    Friend Shared Function Редактор(n As Integer, ByRef work As String) As TELREVAN.Механика_Редактор_опоры
        Dim block As New System.Text.StringBuilder("BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        For i As Integer = 0 To 20
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        Dim doc As Object = ProfilesTests.OpenDrawing(block.ToString())
        For Each pole In {({0.0, "А1", "N-1"}), ({100.0, "П1", "N-2"}), ({160.0, "А1", "N-3"})}
            Dim b As Object = doc.ModelSpace.InsertBlock(New Double() {CDbl(pole(0)), 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            b.Layer = "VL1"
            b.GetAttributes()(3).TextString = "х(СИП-2 3х35+1х54,6)"
            b.GetAttributes()(5).TextString = pole(1)
            b.GetAttributes()(6).TextString = pole(2)
        Next
        work = IO.Path.Combine(IO.Path.GetTempPath(), "telrevan_j11_" & Guid.NewGuid().ToString("N") & ".db")
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsPoleMarkTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & work
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        TELREVAN.My.MyProject.Forms.Form1.Activdoc = doc
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        m.Show()
        m.TabControl1.SelectedIndex = 1
        m.DataGridView1P.CurrentCell = m.DataGridView1P.Item(2 * n - 1, 2)
        m.ToolStripButton2.PerformClick()
        Return Application.OpenForms.OfType(Of TELREVAN.Механика_Редактор_опоры)().Single()
    End Function

    ' A pole of the drawn line holds its catalogue project in row 2 and its type in row 3, as
    ' the pole editor reads them, so the editor lists the marks of the project for one wire and
    ' the chosen pole's fixing (catalogue column "Стойка"); the wires it hands to the loads window
    ' keep their mark.
    <Fact>
    Public Sub PoleEditorListsMarksOfDrawnPole()
        Dim work As String = Nothing
        Try
            Using p = Редактор(2, work)
                Assert.Equal({"ВЛИ 0,4кВ СИП", "П1"}, {p.ComboBox1.Text, p.ComboBox2.Text})
                Assert.Equal({"П1", "УП1", "УА1", "А1"}, p.ComboBox2.Items.Cast(Of String)().ToArray())
                Assert.Contains("СВ95-3 НИЛЕД", p.ComboBox4.Items.Cast(Of String)())
                Assert.Equal("СИП-2 3х35+1х54,6", TELREVAN.My.MyProject.Forms.Механика.DataGridView81.Item(1, 0).Value)
            End Using
        Finally
            TELREVAN.My.MyProject.Forms.Механика.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class

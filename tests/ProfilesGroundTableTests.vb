' A crossing linked in the plan (a polyline 50 long) fills the ground table; with the marks
' 112,4 and 108,7 in it, "Построить профиль" creates the crossing's profile from the template: the
' ground runs from (15; 20,4) to (65; 16,7) above the reference level 92.
Public Class ProfilesGroundTableTests
    Friend Shared Function Всё(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Всё(x)))
    End Function

    <Fact>
    Public Sub GroundTableBuildsCrossingProfile()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_ground_" & Guid.NewGuid().ToString("N") & ".dwg")
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", "Профиль ГНБ.dwg")
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ProfilesGroundTableTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), template, True)
        Dim plan As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "3A" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,50,0" & vbLf)
        Dim link = TELREVAN.My.MyProject.Forms.ПрофильГНБ_корректировка
        link.Show()
        link.Activdoc0 = plan
        link.GNBHandle = "3A"
        link.TextBox2.Text = "1" : link.TextBox3.Text = "2" : link.TextBox8.Text = "50"
        link.Button1.PerformClick()
        Dim ground = TELREVAN.My.MyProject.Forms.Профиль_земля
        ground.DataGridView3.Item(1, 2).Value = "112,4"
        ground.DataGridView3.Item(2, 2).Value = "108,7"
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If box.GetType().Name = "MessageBoxForm" Then box.DialogResult = DialogResult.Yes
                                           If box.GetType().Name = "DialogForm" Then
                                               Dim all = Всё(box)
                                               all.OfType(Of ComboBox).First(Function(c) c.Text = "Профиль закрытого перехода").Text = file
                                               all.OfType(Of Button).First(Function(b) b.Text.Contains("Save")).PerformClick()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            ground.ToolStripButton7.PerformClick()
        End Using
        Dim lines = IO.File.ReadAllLines(file)
        Assert.Contains(lines, Function(l) l = "SUMMARY" & vbTab & "Точка отсчета" & vbTab & " 92")
        Assert.Contains(lines, Function(l) l.Contains("Layer=Профиль_Черные отметки") AndAlso l.EndsWith("Coordinates=15,20.400000000000006,0,65,16.700000000000003,0"))
        ground.Close()
        TELREVAN.My.MyProject.Forms.Профиль.Close()
        plan.Close(False)
    End Sub
End Class

' The ground table of a crossing linked in the plan (a polyline 60 long, points 5 and 6) after a
' profile was built from it, which closes the linking window: building again with the end mark
' corrected (121) takes the table's length and numbers (the exit point at 15 + 60, numbered 6; the
' new linking window refused "Заполните значения отметок земли и длину ЗП!!!!!!"), and "Вставить
' отметку" still finds the crossing (it answered "Не запущен AutoCAD или закрыт загруженный файл!!!").
Public Class GroundProfileRebuildTests
    <Fact>
    Public Sub TableKeepsCrossingAfterProfileBuilt()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim files = {1, 2}.Select(Function(i) Path.Combine(Path.GetTempPath(), "telrevan_rebuild_" & Guid.NewGuid().ToString("N") & ".dwg")).ToArray()
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", "Профиль ГНБ.dwg")
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(GroundProfileRebuildTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), template, True)
        Dim plan As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "3A" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,60,0" & vbLf)
        Dim link = TELREVAN.My.MyProject.Forms.ПрофильГНБ_корректировка
        link.Show()
        link.Activdoc0 = plan
        link.GNBHandle = "3A"
        link.TextBox2.Text = "5" : link.TextBox3.Text = "6" : link.TextBox8.Text = "60"
        link.Button1.PerformClick()
        Dim ground = TELREVAN.My.MyProject.Forms.Профиль_земля
        ground.DataGridView3.Item(1, 2).Value = "125,5"
        ground.DataGridView3.Item(2, 2).Value = "123"
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If box.GetType().Name = "MessageBoxForm" Then box.DialogResult = DialogResult.Yes
                                           If box.GetType().Name = "DialogForm" Then
                                               Dim all = ProfilesGroundTableTests.Всё(box)
                                               all.OfType(Of ComboBox).First(Function(c) c.Text = "Профиль закрытого перехода").Text = files.First(Function(f) Not IO.File.Exists(f))
                                               all.OfType(Of Button).First(Function(b) b.Text.Contains("Save")).PerformClick()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            ground.ToolStripButton7.PerformClick()
            ground.DataGridView3.Item(2, 2).Value = "121"
            ground.ToolStripButton7.PerformClick()
        End Using
        Dim lines = IO.File.ReadAllLines(files(1))
        Assert.Contains(lines, Function(l) l.Contains("Layer=Профиль_Черные отметки") AndAlso l.EndsWith("Coordinates=15,19.5,0,75,15,0"))
        Dim exitPoint = Array.FindIndex(lines, Function(l) l.Contains("Name=точка ГНБ") AndAlso l.Contains("InsertionPoint=75,15,0"))
        Assert.StartsWith(vbTab & "ATTRIB" & vbTab & "НОМЕР" & vbTab & "6" & vbTab, lines(exitPoint + 1))
        ' The end's mark from three ground points picked around (60;0): 95, 96 and 97 give 96.
        ground.DataGridView3.CurrentCell = ground.DataGridView3.Item(2, 2)
        ProfilesTests.Picks("50,-5", "70,-5", "60,10")
        ProfilesTests.Answering(Sub() ground.ToolStripMenuItem2.PerformClick())
        Dim mark = TELREVAN.My.MyProject.Forms.Отметка
        mark.TextBox1.Text = "95" : mark.Button1.PerformClick()
        mark.TextBox2.Text = "96" : mark.Button1.PerformClick()
        mark.TextBox3.Text = "97" : mark.Button1.PerformClick()
        mark.Button1.PerformClick()
        Assert.Equal(Format(96.0, "0.00"), ground.DataGridView3.Item(2, 2).Value)
        ground.Close()
        TELREVAN.My.MyProject.Forms.Профиль.Close()
        plan.Close(False)
    End Sub
End Class

' J13: the crossing's profile built again from the ground table after the linking window closed (it
' closes once a profile is built): the table's length (60) and point numbers (5, 6) are taken, so
' the exit point stands at 15 + 60 with its number; the new linking window refused ("Заполните
' значения отметок земли и длину ЗП!!!!!!") and built nothing.
Public Class E41GroundProfileRebuildTests
    <Fact>
    Public Sub RebuildTakesLengthAndNumbersFromTable()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_rebuild_" & Guid.NewGuid().ToString("N") & ".dwg")
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", "Профиль ГНБ.dwg")
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(E41GroundProfileRebuildTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), template, True)
        Dim plan As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "3A" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,60,0" & vbLf)
        Dim link = TELREVAN.My.MyProject.Forms.ПрофильГНБ_корректировка
        link.Show()
        link.Activdoc0 = plan
        link.GNBHandle = "3A"
        link.TextBox2.Text = "5" : link.TextBox3.Text = "6" : link.TextBox8.Text = "60"
        link.Button1.PerformClick()
        link.Close()
        Dim ground = TELREVAN.My.MyProject.Forms.Профиль_земля
        ground.DataGridView3.Item(1, 2).Value = "125,5"
        ground.DataGridView3.Item(2, 2).Value = "123"
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If box.GetType().Name = "MessageBoxForm" Then box.DialogResult = DialogResult.Yes
                                           If box.GetType().Name = "DialogForm" Then
                                               Dim all = ProfilesJ13GroundTableTests.Всё(box)
                                               all.OfType(Of ComboBox).First(Function(c) c.Text = "Профиль закрытого перехода").Text = file
                                               all.OfType(Of Button).First(Function(b) b.Text.Contains("Save")).PerformClick()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            ground.ToolStripButton7.PerformClick()
        End Using
        Dim lines = IO.File.ReadAllLines(file)
        Assert.Contains(lines, Function(l) l.Contains("Layer=Профиль_Черные отметки") AndAlso l.EndsWith("Coordinates=15,19.5,0,75,17,0"))
        Dim exitPoint = Array.FindIndex(lines, Function(l) l.Contains("Name=точка ГНБ") AndAlso l.Contains("InsertionPoint=75,17,0"))
        Assert.StartsWith(vbTab & "ATTRIB" & vbTab & "НОМЕР" & vbTab & "6" & vbTab, lines(exitPoint + 1))
        ground.Close()
        TELREVAN.My.MyProject.Forms.Профиль.Close()
        plan.Close(False)
    End Sub
End Class

' "Вставить отметку" in the ground table of a crossing linked in the plan (a polyline from
' (0;0)): three ground points picked around its start, (-10;-5) 95, (10;-5) 96 and (0;10) 97, give
' Отметка's plane, whose height at (0;0) is 96, written into the start's mark cell.
Public Class ProfilesGroundMarkTests
    <Fact>
    Public Sub MarkFromThreePickedPointsFillsChosenCell()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim plan As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "3A" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,50,0" & vbLf)
        Dim link = TELREVAN.My.MyProject.Forms.ПрофильГНБ_корректировка
        link.Show()
        link.Activdoc0 = plan
        link.GNBHandle = "3A"
        link.TextBox2.Text = "1" : link.TextBox3.Text = "2" : link.TextBox8.Text = "50"
        link.Button1.PerformClick()
        Dim ground = TELREVAN.My.MyProject.Forms.Профиль_земля
        ground.DataGridView3.CurrentCell = ground.DataGridView3.Item(1, 2)
        ProfilesTests.Picks("-10,-5", "10,-5", "0,10")
        ground.ToolStripMenuItem2.PerformClick()
        Dim mark = TELREVAN.My.MyProject.Forms.Отметка
        For Each z In {"95", "96", "97"}
            If z = "95" Then mark.TextBox1.Text = z Else If z = "96" Then mark.TextBox2.Text = z Else mark.TextBox3.Text = z
            mark.Button1.PerformClick()
        Next
        mark.Button1.PerformClick()
        Assert.Equal(Format(96.0, "0.00"), ground.DataGridView3.Item(1, 2).Value)
        ground.Close()
        plan.Close(False)
    End Sub
End Class

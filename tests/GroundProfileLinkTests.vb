' "Построить профиль" refused for an empty end mark ("Заполните значения отметок земли и длину
' ЗП!!!!!!") leaves the crossing linked (its handle 3A), so "Отметки земли из чертежа" can read the
' marks again.
Public Class GroundProfileLinkTests
    <Fact>
    Public Sub RefusedBuildKeepsCrossingLinked()
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim plan As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "3A" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,100,0" & vbLf)
        Dim link = TELREVAN.My.MyProject.Forms.ПрофильГНБ_корректировка
        link.Show()
        link.Activdoc0 = plan
        link.GNBHandle = "3A"
        link.TextBox2.Text = "1" : link.TextBox3.Text = "2" : link.TextBox8.Text = "100"
        link.Button1.PerformClick()
        Dim ground = TELREVAN.My.MyProject.Forms.Профиль_земля
        ground.DataGridView3.Item(1, 2).Value = "112,4"
        ground.DataGridView3.Item(2, 2).Value = ""
        ProfilesTests.Answering(Sub() ground.ToolStripButton7.PerformClick())
        Assert.Equal("3A", link.GNBHandle)
        ground.Close()
        plan.Close(False)
    End Sub
End Class

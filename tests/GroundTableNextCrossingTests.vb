' A second crossing linked ("Создать") while the ground table of the first is still open (as it
' stays after a profile is built) gets the table's start and end columns alone; the end's column was
' added again each time, so the marks went under the first crossing's end number (5-23), which
' "Построить профиль" gave the exit point of the second (7-31 → 7-32).
Public Class GroundTableNextCrossingTests
    <Fact>
    Public Sub SecondCrossingTakesItsOwnEndColumn()
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim plan As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "3A" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,60,0" & vbLf &
            "ENTITY" & vbTab & "3B" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,50,60,50" & vbLf)
        Dim link = TELREVAN.My.MyProject.Forms.ПрофильГНБ_корректировка
        link.Activdoc0 = plan
        For Each crossing In {({"3A", "5-22", "5-23"}), ({"3B", "7-31", "7-32"})}
            link.Show()
            link.GNBHandle = crossing(0)
            link.TextBox2.Text = crossing(1) : link.TextBox3.Text = crossing(2) : link.TextBox8.Text = "60"
            link.Button1.PerformClick()
        Next
        Dim ground = TELREVAN.My.MyProject.Forms.Профиль_земля
        Assert.Equal({"Параметр", "7-31", "7-32"}, ground.DataGridView3.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray())
        ground.Close()
        link.Close()
        plan.Close(False)
    End Sub
End Class

' "Отметки земли из чертежа" on a crossing linked in the plan (a polyline from (0;0) to
' (50;0)); in Профиль_отметка the layer list is extended with Enter (the key's WM_CHAR, which
' ends the line in LF alone under Mono) and OTM_GEO: the start takes its label on Горизонтали
' (98,4), the end its label on OTM_GEO (97,1).
Public Class GroundMarkLayersTests
    <Fact>
    Public Sub LayersTypedWithEnterEachGiveMarks()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim plan As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "3A" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,50,0" & vbLf &
            "ENTITY" & vbTab & "5A" & vbTab & "AcDbText" & vbTab & "*Model_Space" & vbTab & "Layer=Горизонтали" & vbTab & "InsertionPoint=2,1,0" & vbTab & "TextString=98.4" & vbLf &
            "ENTITY" & vbTab & "5B" & vbTab & "AcDbText" & vbTab & "*Model_Space" & vbTab & "Layer=OTM_GEO" & vbTab & "InsertionPoint=48,1,0" & vbTab & "TextString=97.1" & vbLf)
        Dim link = TELREVAN.My.MyProject.Forms.ПрофильГНБ_корректировка
        link.Show()
        link.Activdoc0 = plan
        link.GNBHandle = "3A"
        link.TextBox2.Text = "1" : link.TextBox3.Text = "2" : link.TextBox8.Text = "50"
        link.Button1.PerformClick()
        Dim ground = TELREVAN.My.MyProject.Forms.Профиль_земля
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       For Each d In Application.OpenForms.OfType(Of TELREVAN.Профиль_отметка)().ToList()
                                           timer.Stop()
                                           d.TextBox1.Select(d.TextBox1.TextLength, 0)
                                           GetType(TextBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.TextBox1, {Message.Create(d.TextBox1.Handle, &H102, New IntPtr(Keys.Enter), IntPtr.Zero)})
                                           d.TextBox1.SelectedText = "OTM_GEO"
                                           d.Button1.PerformClick()
                                       Next
                                   End Sub
            timer.Start()
            ground.ToolStripButton1.PerformClick()
        End Using
        Assert.Equal({"98,4", "97,1"}, {ground.DataGridView3.Item(1, 2).Value, ground.DataGridView3.Item(2, 2).Value})
        ground.Close()
        plan.Close(False)
    End Sub
End Class

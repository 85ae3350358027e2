' The line properties and the main window's "Корректировка" tab for a pole of a line drawn from
' the start (the older pole, Блок_Опора_Нилед).
Public Class LinePropsOlderPoleTests
    Private Shared ReadOnly Papka As String = Path.GetDirectoryName(GetType(LinePropsOlderPoleTests).Assembly.Location)

    ' The start, the line 0,0 - 100,0 - 200,0 drawn, and its pole at 100,0 (N-2, П1).
    Private Shared Function Narisovat(ByRef opora As Object) As TELREVAN.Form1
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(Papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        opora = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).First(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.EffectiveName = "Блок_Опора_Нилед" AndAlso e.InsertionPoint(0) = 100)
        Return main
    End Function

    ' A load typed in "Электрические параметры" reaches the pole's attributes 10 and 12, which the
    ' window reads back ("P (phase);row" and the cos).
    <Fact>
    Public Sub LoadTypedReachesTheOlderPole()
        Dim opora As Object = Nothing
        Dim main = Narisovat(opora)
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        main.Activdoc.SendCommand("_SELECT" & vbCr & "(handent """ & opora.Handle & """)" & vbCr)
        main.Obhandle = ""
        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
        k.DataGridView4(1, 0).Value = "3-ф."
        k.DataGridView4(3, 0).Value = "0,9"
        k.DataGridView4(2, 0).Value = "5"
        Assert.Equal({"5 (3ф.);1", "0,9"}, {opora.GetAttributes()(10).TextString, opora.GetAttributes()(12).TextString})
        k.Hide()
    End Sub

    ' The main window's "Спецификация" (.СО) for the pole shown on its "Корректировка" tab: a count
    ' changed and saved reaches the pole's attribute 7.
    <Fact>
    Public Sub MainWindowSpecificationReachesThePole()
        Dim opora As Object = Nothing
        Dim main = Narisovat(opora)
        main.TabControl1.SelectedIndex = 1 : main.Obhandle = ""
        MainWindowTests.WithPicks({"PICKFIRST " & opora.Handle}, Sub() GetType(TELREVAN.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty}))
        Dim sohranit As New Timer With {.Interval = 300}
        AddHandler sohranit.Tick, Sub()
                                      Dim s = TELREVAN.My.MyProject.Forms.Спецификация
                                      If Not s.Visible Then Exit Sub
                                      sohranit.Stop()
                                      s.DataGridView1(1, 1).Value = "3"
                                      s.ToolStripButton1.PerformClick()
                                  End Sub
        sohranit.Start()
        main.ToolStripButton24.PerformClick()
        Assert.Equal("СВ95-3*НИЛЕД*1*шт.*SO 158 НИЛЕД*3*шт.", opora.GetAttributes()(7).TextString)
    End Sub

    ' Two older poles of a subscriber branch with different loads show "***" for the load; a cos
    ' typed then reaches both poles, and each keeps its own load.
    <Fact>
    Public Sub CosTypedForPolesOfDifferentLoadsReachesEach()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_j6cos_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Papka, "Файлы", "Шаблон файла ВЛ.dwg"), file)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        Dim poles As New List(Of Object)
        For i As Integer = 1 To 2
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100 * i, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
            pole.Layer = "VL1"
            pole.GetAttributes()(1).TextString = "{\LОтв. №" & i & "}\PП1"
            pole.GetDynamicBlockProperties()(23).Value = "3. Ответвление"
            pole.GetAttributes()(11).TextString = "СИП-2 3х35+1х54,6"
            pole.GetAttributes()(10).TextString = (3 * i + 2) & " (3ф.);1"
            pole.GetAttributes()(12).TextString = "0,9"
            poles.Add(pole)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        doc.SendCommand("_SELECT" & vbCr & "(handent """ & poles(0).Handle & """)" & vbCr & "(handent """ & poles(1).Handle & """)" & vbCr)
        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
        Assert.Equal("***", k.TextBox18V.Text)
        k.TextBox19V.Text = "0,8"
        Assert.Equal({"5 (3ф.);1", "0,8", "8 (3ф.);1", "0,8"}, {poles(0).GetAttributes()(10).TextString, poles(0).GetAttributes()(12).TextString, poles(1).GetAttributes()(10).TextString, poles(1).GetAttributes()(12).TextString})
        k.Hide()
        doc.Close(False)
    End Sub
End Class

' "Выбор / поиск опоры!" on the whole route selects the poles found, and the line properties
' show them even when they are as many as the poles shown before; a wire mark chosen there finds the
' poles that carry it with another wire, as their wire text is listed.
Public Class LinePropertiesPoleSearchTests

    <Fact>
    Public Sub FoundPolesReplaceTheShownOnes()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_j6s_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(LinePropertiesPoleSearchTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"), file)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        Dim poles As New List(Of Object)
        For i As Integer = 1 To 3
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100 * i, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
            pole.Layer = "VL1"
            pole.GetAttributes()(1).TextString = "{\LN-" & i & "}\P" & {"П1", "А1", "А1"}(i - 1)
            poles.Add(pole)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        Dim tick = k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        doc.SendCommand("_SELECT" & vbCr & "(handent """ & poles(0).Handle & """)" & vbCr & "(handent """ & poles(1).Handle & """)" & vbCr)
        tick.Invoke(k, {k, EventArgs.Empty})
        k.ToolStripButton4.PerformClick()
        Dim v = TELREVAN.My.MyProject.Forms.Корректировка_новая_Выбор
        v.RadioButton1.Checked = True
        v.ComboBox3.SelectedItem = "А1"
        v.Button1.PerformClick()
        tick.Invoke(k, {k, EventArgs.Empty})
        Assert.Equal(poles(1).Handle & "^" & poles(2).Handle, TELREVAN.My.MyProject.Forms.Form1.Obhandle)
        k.Hide()
        doc.Close(False)
    End Sub

    <Fact>
    Public Sub WireOfTwoWirePolesFindsThem()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_j6w_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(LinePropertiesPoleSearchTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"), file)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        Dim poles As New List(Of Object)
        For i As Integer = 1 To 3
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100 * i, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
            pole.Layer = "VL1"
            pole.GetAttributes()(0).TextString = If(i < 3, "СИП-2 3х35+1х54,6; СИП-4 4х16", "СИП-2 3х35+1х54,6")
            pole.GetAttributes()(1).TextString = "{\LN-" & i & "}\PП1"
            poles.Add(pole)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        TELREVAN.My.MyProject.Forms.Form1.KOLObhandle = 0
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        Dim tick = k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        doc.SendCommand("_SELECT" & vbCr & "(handent """ & poles(0).Handle & """)" & vbCr & "(handent """ & poles(1).Handle & """)" & vbCr)
        tick.Invoke(k, {k, EventArgs.Empty})
        k.ToolStripButton4.PerformClick()
        Dim v = TELREVAN.My.MyProject.Forms.Корректировка_новая_Выбор
        v.RadioButton1.Checked = True
        v.ComboBox5.SelectedIndex = 0
        v.Button1.PerformClick()
        tick.Invoke(k, {k, EventArgs.Empty})
        Assert.Equal(poles(0).Handle & "^" & poles(1).Handle, TELREVAN.My.MyProject.Forms.Form1.Obhandle)
        k.Hide()
        doc.Close(False)
    End Sub

    <Fact>
    Public Sub PoleWithoutForestLineTakesNoNumberOfTheOneBefore()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_j6n_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(LinePropertiesPoleSearchTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"), file)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        Dim poles As New List(Of Object)
        For i As Integer = 1 To 3
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100 * i, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
            pole.Layer = "VL1"
            pole.GetAttributes()(1).TextString = {"{\LN-1}\PП1", "{\LN-2}\PП1", "9"}(i - 1)
            poles.Add(pole)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        TELREVAN.My.MyProject.Forms.Form1.KOLObhandle = 0
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        Dim tick = k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        doc.SendCommand("_SELECT" & vbCr & "(handent """ & poles(0).Handle & """)" & vbCr)
        tick.Invoke(k, {k, EventArgs.Empty})
        k.ToolStripButton4.PerformClick()
        Dim v = TELREVAN.My.MyProject.Forms.Корректировка_новая_Выбор
        v.RadioButton1.Checked = True
        v.TextBox1.Text = "1"
        v.TextBox2.Text = "2"
        v.Button1.PerformClick()
        tick.Invoke(k, {k, EventArgs.Empty})
        ' Pole 9's label has no forest line: it must not pass the range with the number of pole 2.
        Assert.Equal(poles(0).Handle & "^" & poles(1).Handle, TELREVAN.My.MyProject.Forms.Form1.Obhandle)
        k.Hide()
        doc.Close(False)
    End Sub
End Class

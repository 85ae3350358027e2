' In the line properties (Корректировка_новая) with several poles selected, the number height
' typed under "H" beside "Префикс:" reaches each pole, as the main window's height box does; it
' changed none of them.
Public Class LinePropertiesSeveralPolesHeightTests

    <Fact>
    Public Sub HeightTypedForSeveralPolesReachesEachNumber()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_height_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(LinePropertiesSeveralPolesHeightTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"), file)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        Dim poles As New List(Of Object)
        For i As Integer = 1 To 2
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100 * i, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
            pole.Layer = "VL1"
            pole.GetAttributes()(1).TextString = "{\LN-" & i & "}\P" & {"П1", "А1"}(i - 1)
            poles.Add(pole)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        doc.SendCommand("_SELECT" & vbCr & "(handent """ & poles(0).Handle & """)" & vbCr & "(handent """ & poles(1).Handle & """)" & vbCr)
        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
        Assert.Equal("Префикс:", k.Label7V.Text)
        k.ButtonHV.PerformClick()
        k.ToolStripTextBoxV1.Text = "4"
        k.ContextMenuStripV1.Hide()
        Assert.Equal({4.0, 4.0}, {CDbl(poles(0).GetAttributes()(1).Height), CDbl(poles(1).GetAttributes()(1).Height)})
        k.Hide()
        doc.Close(False)
    End Sub

    ' Two poles of different lines selected together: the layer box reads "*РАЗНЫЕ*" and each pole
    ' stays on its own line's layer.
    <Fact>
    Public Sub PolesOfTwoLinesKeepTheirLayers()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_layers_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(LinePropertiesSeveralPolesHeightTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"), file)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        Dim poles As New List(Of Object)
        For i As Integer = 1 To 2
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100 * i, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
            pole.Layer = "VL" & i
            pole.GetAttributes()(1).TextString = "{\LN-" & i & "}\PП1"
            poles.Add(pole)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        TELREVAN.My.MyProject.Forms.Form1.KOLObhandle = 0
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        doc.SendCommand("_SELECT" & vbCr & "(handent """ & poles(0).Handle & """)" & vbCr & "(handent """ & poles(1).Handle & """)" & vbCr)
        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
        Assert.Equal({"*РАЗНЫЕ*", "VL1", "VL2"}, {k.TextBox6V.Text, CStr(poles(0).Layer), CStr(poles(1).Layer)})
        k.Hide()
        doc.Close(False)
    End Sub
End Class

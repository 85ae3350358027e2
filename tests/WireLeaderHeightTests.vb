' In the line properties (Корректировка_новая) of an older pole, "H" in the wire leader's
' parameters sizes the wire and length labels (attributes 0 and 5); it sized the ground mark.
Public Class WireLeaderHeightTests

    <Fact>
    Public Sub WireLeaderHeightSizesTheWireLabels()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_leader_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(WireLeaderHeightTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"), file)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        pole.Layer = "VL1"
        pole.GetAttributes()(1).TextString = "{\LN-1}\PП1"
        pole.GetAttributes()(3).TextString = "97"
        pole.GetAttributes()(3).Height = 2.5
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        doc.SendCommand("_SELECT" & vbCr & "(handent """ & pole.Handle & """)" & vbCr)
        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
        k.ButtonHV2.PerformClick()
        k.ToolStripTextBoxV2.Text = "4"
        k.ContextMenuStripV2.Hide()
        Dim a As Object = pole.GetAttributes()
        Assert.Equal({4.0, 4.0, 2.5}, {CDbl(a(0).Height), CDbl(a(5).Height), CDbl(a(3).Height)})
        k.Hide()
        doc.Close(False)
    End Sub
End Class

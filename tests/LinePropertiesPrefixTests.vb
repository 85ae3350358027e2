' In the line properties (Корректировка_новая) with several poles selected, a prefix typed in
' "Префикс:" and taken with Enter goes before each pole's number; nothing handled the box's Enter.
Public Class LinePropertiesPrefixTests

    <Fact>
    Public Sub PrefixTypedForSeveralPolesReachesEachNumber()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_prefix_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(LinePropertiesPrefixTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"), file)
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
        k.TextBox2V.Text = "K-"
        k.GetType().GetMethod("TextBox2V_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k.TextBox2V, New KeyEventArgs(Keys.Enter)})
        Assert.Equal({"{\LK-1}\PП1", "{\LK-2}\PА1"}, {poles(0).GetAttributes()(1).TextString, poles(1).GetAttributes()(1).TextString})
        k.Hide()
        doc.Close(False)
    End Sub
End Class

' The line properties (Корректировка_новая) show one pole selected after several with the
' one-pole fields again: its number, its ground mark, its electrics and its specification; the
' fields cleared between the two leave the poles' marks alone.
Public Class LinePropertiesOnePoleTests

    <Fact>
    Public Sub OnePoleAfterSeveralShowsItsOwnFields()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_one_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(LinePropertiesOnePoleTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"), file)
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
        Dim tick = k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        doc.SendCommand("_SELECT" & vbCr & "(handent """ & poles(0).Handle & """)" & vbCr & "(handent """ & poles(1).Handle & """)" & vbCr)
        tick.Invoke(k, {k, EventArgs.Empty})
        Assert.Equal("Префикс:", k.Label7V.Text)
        doc.SendCommand("_SELECT" & vbCr & "(handent """ & poles(1).Handle & """)" & vbCr)
        tick.Invoke(k, {k, EventArgs.Empty})
        Assert.Equal({"Номер опоры:", "N-2"}, {k.Label7V.Text, k.TextBox2V.Text})
        Assert.Equal({True, True, True, False}, {k.TableLayoutPanel53.Visible, k.GroupBox2.Visible, k.ToolStripButton24.Available, k.TextBox4V.ReadOnly})
        ' Reading the pole leaves the poles selected before as they were.
        Assert.Equal({"{\LN-1}\PП1", "{\LN-2}\PА1"}, {poles(0).GetAttributes()(1).TextString, poles(1).GetAttributes()(1).TextString})
        k.Hide()
        doc.Close(False)
    End Sub
End Class

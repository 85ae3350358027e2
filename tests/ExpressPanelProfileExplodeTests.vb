' "Разбить профиль ВЛ" on a line profile made from the shipped template: every block it
' breaks gives its first attribute, so the sheet border no longer ends the command, and a pole's
' label (its "Опора" attribute, as the profile build writes it) is left as text.
Public Class ExpressPanelProfileExplodeTests
    <Fact>
    Public Sub ProfileBlocksAreBrokenIntoTexts()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelProfileExplodeTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        Dim app As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(papka, "Файлы", "Профиль ВЛ.dwg"))
        app.ActiveDocument = doc
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {5, 10, 0}, "Опора ВЛ", 1, 1, 1, 0)
        pole.GetAttributes()(1).TextString = "{\LОпора №1}\PП1"
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Using user As New Ответчик(DialogResult.Yes)
            panel.GetType().GetMethod("ToolStripMenuItem75_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {panel, EventArgs.Empty})
        End Using
        Dim items = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().ToList()
        Assert.DoesNotContain(items, Function(e) e.ObjectName = "AcDbBlockReference")
        Assert.Contains(items, Function(e) e.ObjectName = "AcDbMText" AndAlso CStr(e.TextString).Contains("Опора №1"))
    End Sub

    ' A listed block with no attributes (an invisible area) no longer ends the command before the
    ' blocks after it, and each visible attribute of a leader gives its own value as text.
    <Fact>
    Public Sub AreaWithoutAttributesAndLeaderValuesAreBroken()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelProfileExplodeTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim app As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(papka, "Файлы", "Профиль ВЛ.dwg"))
        app.ActiveDocument = doc
        Dim blocks = Path.Combine(Path.GetTempPath(), "telrevan_profile_blocks_" & Guid.NewGuid().ToString("N") & ".dwg")
        File.WriteAllText(blocks, "TELREVAN CAD stand-in drawing" & vbLf & "BLOCK" & vbTab & "Невидимая область" & vbLf &
                          "BLOCK" & vbTab & "Выноска" & vbLf & vbTab & "ATTDEF" & vbTab & "МАРКА" & vbTab & vbLf & vbTab & "ATTDEF" & vbTab & "ДЛИНА" & vbTab & vbLf)
        doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, blocks, 1, 1, 1, 0).Delete()
        doc.ModelSpace.InsertBlock(New Double() {1, 1, 0}, "Невидимая область", 1, 1, 1, 0)
        doc.ModelSpace.InsertBlock(New Double() {5, 10, 0}, "Опора ВЛ", 1, 1, 1, 0).GetAttributes()(1).TextString = "Опора №7"
        Dim leader As Object = doc.ModelSpace.InsertBlock(New Double() {20, 10, 0}, "Выноска", 1, 1, 1, 0)
        leader.Layer = "Выноски"
        leader.GetAttributes()(0).TextString = "СИП-2 3х70"
        leader.GetAttributes()(1).TextString = "L=120 м"
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Using user As New Ответчик(DialogResult.Yes)
            panel.GetType().GetMethod("ToolStripMenuItem75_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {panel, EventArgs.Empty})
        End Using
        Dim texts = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbMText").Select(Function(e) CStr(e.TextString)).ToList()
        Assert.Contains(texts, Function(t) t.Contains("Опора №7"))
        Assert.Contains("СИП-2 3х70", texts)
        Assert.Contains("L=120 м", texts)
    End Sub

    ' A leader whose block has no attributes stops the command with a message, not silently.
    <Fact>
    Public Sub LeaderWithoutAttributesIsReported()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelProfileExplodeTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim app As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(papka, "Файлы", "Профиль ВЛ.dwg"))
        app.ActiveDocument = doc
        Dim blocks = Path.Combine(Path.GetTempPath(), "telrevan_profile_leader_" & Guid.NewGuid().ToString("N") & ".dwg")
        File.WriteAllText(blocks, "TELREVAN CAD stand-in drawing" & vbLf & "BLOCK" & vbTab & "Выноска" & vbLf)
        doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, blocks, 1, 1, 1, 0).Delete()
        doc.ModelSpace.InsertBlock(New Double() {20, 10, 0}, "Выноска", 1, 1, 1, 0)
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Dim messages As New List(Of String)
        Using answer As New Timer With {.Interval = 100}
            AddHandler answer.Tick, Sub()
                                        For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                            messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                            dialog.DialogResult = DialogResult.Yes
                                        Next
                                    End Sub
            answer.Start()
            panel.GetType().GetMethod("ToolStripMenuItem75_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {panel, EventArgs.Empty})
        End Using
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось РАЗБИТЬ профиль ВЛ: "))
    End Sub
End Class

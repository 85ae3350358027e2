' The stamp editor's change rows: under Mono a right click on a row's "Лист" box opens the
' marks menu (Изм., Зам., Нов., Всё), not Mono's own edit menu, and the mark chosen goes with the
' stamp into the drawing's change table.
Public Class StampChangeMarkTests
    <Fact>
    Public Sub RightClickMarkGoesIntoChangeTable()
        Dim file As String = Path.Combine(Path.GetTempPath(), "stamp_mark_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & PrintingTests.Рамка("1C0", "План", "ТЛ-01", "1") &
            "ENTITY" & vbTab & "1D0" & vbTab & "AcDbTable" & vbTab & "*Model_Space" & vbTab & "Layer=ОКЛ_Рамка" & vbTab & "Rows=4" & vbTab & "Columns=6" & vbLf)
        Dim doc As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        TELREVAN.My.MyProject.Forms.Form10.ramka = doc.HandleToObject("1C0")
        Dim stamp = TELREVAN.My.MyProject.Forms.Редактирование_штампа
        stamp.Show()
        ' Mono's own edit menu (kept in Control.context_menu) would stand before the marks menu.
        Assert.True(GetType(Control).GetField("context_menu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(stamp.TextBox21) Is Nothing)
        ' A click into the first row's "Лист" box, then the right button pressed and let go there, as
        ' Mono takes them.
        For Each msg In {&H201, &H202, &H204, &H205}
            Dim m = Message.Create(stamp.TextBox21.Handle, msg, New IntPtr(2), New IntPtr(5 + (5 << 16)))
            GetType(TextBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(stamp.TextBox21, {m})
        Next
        Assert.True(stamp.ContextMenuStrip2.Visible)
        stamp.ToolStripMenuItem10.PerformClick()
        Using New Ответчик(DialogResult.OK)
            stamp.ToolStripButton1.PerformClick()
        End Using
        Assert.Equal("Изм.", doc.HandleToObject("1D0").GetText(0, 2))
        doc.Close(False)
    End Sub
End Class

' The cable window's line name boxes: under Mono a right click lists the lines named in the
' drawing's "ПРОЕКТ" (the menu the window builds on the press), not Mono's own edit menu.
Public Class CableLineNameMenuTests
    <Fact>
    Public Sub RightClickListsTheProjectLines()
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.GetDirectoryName(GetType(CableLineNameMenuTests).Assembly.Location))
        Dim doc As Object = ProfilesTests.OpenDrawing("SUMMARY" & vbTab & "ПРОЕКТ" & vbTab & "KL1^^#KL2^^" & vbLf)
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").ActiveDocument = doc
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            For Each box In {k.TextBox1, k.TextBox1T, k.TextBox1M, k.TextBox1G, k.TextBox10, k.TextBox10T, k.TextBox10G, k.TextBox26, k.TextBox27, k.TextBox28, k.TextBox44}
                ' Mono's own edit menu (kept in Control.context_menu) would stand before the window's menu.
                Assert.True(GetType(Control).GetField("context_menu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box) Is Nothing, box.Name)
                ' The right button pressed and let go, as Mono takes them.
                For Each msg In {&H204, &H205}
                    Dim m = Message.Create(box.Handle, msg, New IntPtr(2), New IntPtr(5 + (5 << 16)))
                    box.GetType().GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {m})
                Next
                Assert.True(k.ContextMenuStrip2.Visible, box.Name)
                Assert.Equal({"KL1", "KL2"}, k.ContextMenuStrip2.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
                k.ContextMenuStrip2.Close()
            Next
        Finally
            k.Close()
            doc.Close(False)
        End Try
    End Sub
End Class

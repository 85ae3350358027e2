' A line chosen in the cable window's line name menu (the lines named in the drawing's "ПРОЕКТ",
' opened by a right click) goes into the box the menu was opened on, which lists its variants.
Public Class CableLineMenuChoiceTests
    <Fact>
    Public Sub ChosenLineGoesIntoTheBox()
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.GetDirectoryName(GetType(CableLineMenuChoiceTests).Assembly.Location))
        Dim doc As Object = ProfilesTests.OpenDrawing("SUMMARY" & vbTab & "ПРОЕКТ" & vbTab & "KL1^V1*****^#KL2^V2******V3*****^" & vbLf)
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").ActiveDocument = doc
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            ' The right button pressed and let go on the line name, as Mono takes them.
            For Each msg In {&H204, &H205}
                Dim m = Message.Create(k.TextBox1.Handle, msg, New IntPtr(2), New IntPtr(5 + (5 << 16)))
                k.TextBox1.GetType().GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k.TextBox1, {m})
            Next
            ' A click on the second line, as the menu takes it.
            GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k.ContextMenuStrip2, {New ToolStripItemClickedEventArgs(k.ContextMenuStrip2.Items(1))})
            Assert.Equal("KL2", k.TextBox1.Text)
            Assert.Equal({"V2", "V3"}, k.ComboBox4.Items.Cast(Of String)())
        Finally
            k.Close()
            doc.Close(False)
        End Try
    End Sub
End Class

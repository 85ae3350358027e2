' The line already in the cable window's line name box, chosen again in its menu after a variant
' was added to the drawing's "ПРОЕКТ", lists the variants the project now holds.
Public Class CableLineMenuSameLineTests
    <Fact>
    Public Sub SameLineChosenAgainListsItsVariantsAgain()
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.GetDirectoryName(GetType(CableLineMenuSameLineTests).Assembly.Location))
        Dim doc As Object = ProfilesTests.OpenDrawing("SUMMARY" & vbTab & "ПРОЕКТ" & vbTab & "KL1^V1*****^" & vbLf)
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").ActiveDocument = doc
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            Dim rightClick = Sub()
                                 For Each msg In {&H204, &H205}
                                     Dim m = Message.Create(k.TextBox1.Handle, msg, New IntPtr(2), New IntPtr(5 + (5 << 16)))
                                     k.TextBox1.GetType().GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k.TextBox1, {m})
                                 Next
                                 GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k.ContextMenuStrip2, {New ToolStripItemClickedEventArgs(k.ContextMenuStrip2.Items(0))})
                             End Sub
            rightClick()
            Assert.Equal({"V1"}, k.ComboBox4.Items.Cast(Of String)())
            doc.SummaryInfo.SetCustomByKey("ПРОЕКТ", "KL1^V1******V2*****^")
            rightClick()
            Assert.Equal("KL1", k.TextBox1.Text)
            Assert.Equal({"V1", "V2"}, k.ComboBox4.Items.Cast(Of String)())
        Finally
            k.Close()
            doc.Close(False)
        End Try
    End Sub
End Class

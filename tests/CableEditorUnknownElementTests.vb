Imports System.Reflection

' In the cable route editor, the parameters column of an active row whose element no parameter
' window edits opens nothing and leaves the journal usable.
Public Class CableEditorUnknownElementTests
    <Fact>
    Public Sub ParametersOfUnknownElementLeaveJournalEnabled()
        Dim ed = TELREVAN.My.MyProject.Forms.Кабель_редактор
        Try
            ed.Show()
            Dim g As DataGridView = ed.DataGridView1
            ed.koff = 1
            g.RowCount = 1
            g(1, 0).Value = True : g(3, 0).Value = "1" : g(6, 0).Value = "" : g(17, 0).Value = ""
            ed.koff = 0
            g.CurrentCell = g(7, 0)
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(7, 0)})
            Assert.True(ed.Enabled)
        Finally
            ed.Dispose()
        End Try
    End Sub
End Class

' Menu handler opens the Нумерация form, fills its three text boxes from Form1's pamA, pamB and
' pamC, then zeroes Form1.OKOF.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem30.Click
        ' Any exception is discarded, so the steps after a failing line are skipped without
        ' notice.
        Try
            My.Forms.Нумерация.Show()
            My.Forms.Нумерация.TextBox1.Text = My.Forms.Form1.pamA
            My.Forms.Нумерация.TextBox2.Text = My.Forms.Form1.pamB
            My.Forms.Нумерация.TextBox3.Text = My.Forms.Form1.pamC
            My.Forms.Form1.OKOF = 0
        Catch ex As Exception

        End Try
    End Sub
End Class

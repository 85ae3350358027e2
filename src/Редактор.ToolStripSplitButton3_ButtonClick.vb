' Makes a click on the main part of ToolStripSplitButton3 open its drop-down list, just as a click
' on its arrow does.
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSplitButton3 As System.Windows.Forms.ToolStripSplitButton

#Region " Обработчики команд "

    Private Sub ToolStripSplitButton3_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSplitButton3.ButtonClick
        Try
            Me.ToolStripSplitButton3.ShowDropDown()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class

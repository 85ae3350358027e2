''' <summary>
''' What the pole editor hands this form before showing it, and the handlers of the added pole's
''' page: the wire switch and the delete cell.
''' </summary>
Partial Public Class Редактор_опоры_дополнительно
    Inherits System.Windows.Forms.Form

    ''' <summary>1 while the pole editor fills the form, so the handlers do not act.</summary>
    Public koff As Integer = 1
    ''' <summary>The parent pole, its wire mark and number.</summary>
    Public Block10 As Object
    Public Provod As String = ""
    Public Nom As String = ""
    ''' <summary>The added pole's block, attributes and dynamic properties.</summary>
    Public BlockPAM, varAttributesBlPAM, vardynamicblockpropertiesBlPAM
    Dim rng As New Random()
    ''' <summary>MsgBoxStyle.SystemModal (4096).</summary>
    Private Const TopMostMsg As Integer = &H1000

    ''' <summary>
    ''' Checked, the added pole carries the wire ("1. Основной", as ДОБАВИТЬ sets it); cleared,
    ''' it is a pole only ("2. Только опора"), the two states the pole editor reads from
    ''' property 23 (which passes over "Ответвление" blocks when it lists the added poles).
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If koff = 1 Or DataGridView1.RowCount = 0 Then Exit Sub
        Try
            Dim props = DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
            props(23).value = If(CheckBox2.Checked, "1. Основной", "2. Только опора")
            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value.Update()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The last column deletes the added pole from the drawing and the list.</summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.RowIndex < 0 Or e.ColumnIndex <> 5 Then Exit Sub
        If MsgBox("Удалить опору?", vbYesNo + vbQuestion + TopMostMsg, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
        Try
            DataGridView1.Item(4, e.RowIndex).Value.Delete()
        Catch ex As Exception
        End Try
        DataGridView1.Rows.RemoveAt(e.RowIndex)
        If DataGridView1.RowCount = 0 Then TabControl1.SelectedIndex = 0
    End Sub
End Class

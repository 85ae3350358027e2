Partial Public Class Инфо
    Inherits System.Windows.Forms.Form

    Private Const TopMostMsg As Integer = 4096
    Dim rng As New Random
    'Папка фотографий каталога (та же, что у База_данных), создаётся при первом обращении; имя
    'файла из столбца 11 дописывается к ней.
    Public ReadOnly Property put As String
        Get
            IO.Directory.CreateDirectory(База_данных.put)
            Return База_данных.put
        End Get
    End Property
    'Столбцы 14 (аналоги), 16, 17 и 22 (стойки) позиции, которые правка сохраняет как есть.
    Public ANALOG As String = ""
    Public MAGIS As String = ""
    Public OTVETV As String = ""
    Public STOICA As String = ""
    '1, когда позиция сохранена и окно закрыто.
    Public kof As Integer = 0

    ''' <summary>
    ''' Открывает список аналогов позиции: части ANALOG через "^", каждая "марка производитель".
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            Аналог.DataGridView1.Rows.Clear()
            If ANALOG <> "" Then
                For Each poz As String In ANALOG.Split("^"c)
                    Dim naim As String = ""
                    For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                        If Первоначальная_База.DataGridView2.Item(1, i).Value & " " & Первоначальная_База.DataGridView2.Item(10, i).Value = poz Then
                            naim = Первоначальная_База.DataGridView2.Item(2, i).Value.ToString
                            Exit For
                        End If
                    Next
                    Аналог.DataGridView1.Rows.Add(poz, naim)
                Next
            End If
            Аналог.Text = "Аналоги: " & Me.Text
            Аналог.Show(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Delete очищает текущую ячейку, если она открыта для правки.
    ''' </summary>
    Private Sub DataGridView_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown, DataGridView2.KeyDown
        Try
            Dim dgv As DataGridView = CType(sender, DataGridView)
            If e.KeyCode = Keys.Delete AndAlso dgv.CurrentCell IsNot Nothing AndAlso Not dgv.CurrentCell.ReadOnly Then
                dgv.CurrentCell.Value = ""
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick
        Try
            ' Столбец 3 удаляет строку комплекта, как столбец 2 в DataGridView1.
            If e.ColumnIndex = 3 Then
                DataGridView3.Rows.RemoveAt(e.RowIndex)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ContextMenuStrip5_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip5.Opening
        ToolStripMenuItem10.Enabled = stroka3 >= 0 And stroka3 < DataGridView3.RowCount
    End Sub

    ''' <summary>
    ''' Mono begins editing the current cell on a right click too; the edit ends here, so the unit the
    ''' menu writes into the cell is not put back by that edit when it ends.
    ''' </summary>
    Private Sub ContextMenuStrip3_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip3.Opening
        DataGridView2.EndEdit()
    End Sub

    Private Sub ContextMenuStrip5_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip5.ItemClicked
        If e.ClickedItem Is ToolStripMenuItem9 Then ToolStripMenuItem9_Click(sender, e)
        If e.ClickedItem Is ToolStripMenuItem10 Then ToolStripMenuItem10_Click(sender, e)
    End Sub
End Class

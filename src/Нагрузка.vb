''' <summary>
''' Puts one load on every pole row of Form2's DataGridView1 that has none (column 1); the
''' yellow rows are circuit headers and are left alone. Each cell is made current first, so Form2's
''' edit handler takes the load as a typed one (cos φ from "Установить Cos φ", colours). Form2 is
''' disabled while this is open.
''' </summary>
Public Class Нагрузка

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim p As Double = CDbl(TextBox1.Text.Replace(".", ","))
            For i As Integer = 0 To Form2.DataGridView1.Rows.Count - 1
                If Form2.DataGridView1.Rows(i).Cells(0).Style.BackColor <> Color.Yellow And CStr(Form2.DataGridView1.Rows(i).Cells(1).Value) = "" Then
                    Form2.DataGridView1.CurrentCell = Form2.DataGridView1.Rows(i).Cells(1)
                    Form2.DataGridView1.Rows(i).Cells(1).Value = CStr(p)
                End If
            Next
            Me.Close()
        Catch ex As Exception
            MsgBox("Введите нагрузку числом!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Нагрузка_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Form2.Enabled = True
    End Sub
End Class

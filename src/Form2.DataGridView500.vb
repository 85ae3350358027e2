' Gives the rows of DataGridView500 a hover highlight: moving the mouse over a cell paints its
' whole row in a strong color with white text, and leaving the cell paints the row back in resting
' colors. Both handlers share one rule: a cell whose back color is yellow, green, light pink
' (255,192,192), dark gray (64,64,64) or maroon is left alone, so those colors persist through
' hovering. The value of Первоначальная.STILLEPRPO picks the color set in both handlers, so they
' stay paired only while it holds 0, 1 or 2.
Imports System.Math
Imports System.Net.Mail
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the pointer leaves a cell and repaints the row under that cell in its resting
    ''' colors.
    ''' </summary>
    Private Sub DataGridView500_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView500.CellMouseLeave
        ' Any exception raised while repainting is caught and ignored, so a failed repaint leaves
        ' the row as it was.
        Try
            ' An index of -1 means a header cell, which has no data row to repaint.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                ' Columns 0 through 12 always rest at white with black text, whatever STILLEPRPO
                ' holds.
                For j3 = 0 To 12 Step 1
                    ' The hover colors set on mouse move are not in this list, so hovered cells
                    ' are restored, while cells in the five marker colors keep them.
                    If Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.Yellow And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.Green And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.Maroon Then
                        Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor = Color.White
                        Me.DataGridView500.Item(j3, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
                ' Columns from 13 to the last one rest at a pale tint chosen by STILLEPRPO rather
                ' than at white.
                For j3 = 13 To Me.DataGridView500.ColumnCount - 1 Step 1
                    If Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.Yellow And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.Green And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.Maroon Then
                        ' 0 gives pale green, 1 gives light gray and 2 gives misty rose; any other
                        ' value leaves the cell unchanged.
                        If Первоначальная.STILLEPRPO = 0 Then
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.ForeColor = Color.Black
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor = Color.FromArgb(224, 224, 224)
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.ForeColor = Color.Black
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor = Color.MistyRose
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.ForeColor = Color.Black
                        End If

                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fires on every pointer move inside a cell and paints each cell of the hovered row across all
    ''' columns.
    ''' </summary>
    Private Sub DataGridView500_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView500.CellMouseMove
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For j3 = 0 To Me.DataGridView500.ColumnCount - 1 Step 1
                    If Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.Yellow And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.Green And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor <> Color.Maroon Then
                        ' 0 gives forest green, 1 gives gray and 2 gives red, each with white text
                        ' so it stays readable on the darker fill.
                        If Первоначальная.STILLEPRPO = 0 Then
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor = Color.ForestGreen
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.ForeColor = Color.White
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor = Color.Gray
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.ForeColor = Color.White
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.BackColor = Color.Red
                            Me.DataGridView500.Item(j3, e.RowIndex).Style.ForeColor = Color.White
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

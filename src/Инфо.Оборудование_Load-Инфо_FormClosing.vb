' Sets up the Инфо form's look and focus behaviour. On load it colours the grids, toolbar, split
' panels and menu items with one of two themes, picked by the shared value
' Первоначальная.STILLEPRPO. Pointer-enter handlers on the form and its two toolbar buttons give
' the form focus. On closing, it shows ToolStrip1 on Каталог again and closes Аналог. Any
' exception in these handlers is caught and ignored, so the form keeps running with whatever was
' applied before the error.
Imports System.Data.SqlServerCe

Partial Public Class Инфо
    Inherits System.Windows.Forms.Form

    Private Sub Оборудование_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A value of 1 selects the gray theme: dark gray (64,64,64) headers and toolbar, light
            ' gray (224,224,224) alternating rows and buttons. Menu items alternate light and dark
            ' from item 4 to item 11.
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.Gray
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(224, 224, 224)
                DataGridView2.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(224, 224, 224)
                DataGridView3.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(224, 224, 224)
                ToolStrip10.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton1.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton2.BackColor = Color.FromArgb(224, 224, 224)
                ' Both split panels return to the system control colour here instead of a gray
                ' tone.
                SplitContainer10.Panel1.BackColor = System.Drawing.SystemColors.Control
                SplitContainer10.Panel2.BackColor = System.Drawing.SystemColors.Control
                ToolStripMenuItem4.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem5.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem6.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem7.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem8.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem11.BackColor = Color.FromArgb(64, 64, 64)


            End If
            ' A value of 2 selects the maroon and misty rose theme. The value cannot equal both 1
            ' and 2, so at most one theme runs. Any other value leaves the designer's colours in
            ' place.
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.MistyRose
                DataGridView2.AlternatingRowsDefaultCellStyle.BackColor = Color.MistyRose
                DataGridView3.AlternatingRowsDefaultCellStyle.BackColor = Color.MistyRose
                ToolStrip10.BackColor = Color.Maroon
                ToolStripButton1.BackColor = Color.MistyRose
                ToolStripButton2.BackColor = Color.MistyRose
                SplitContainer10.Panel1.BackColor = Color.MistyRose
                SplitContainer10.Panel2.BackColor = Color.MistyRose
                ToolStripMenuItem4.BackColor = Color.MistyRose
                ToolStripMenuItem5.BackColor = Color.Maroon
                ToolStripMenuItem6.BackColor = Color.MistyRose
                ToolStripMenuItem7.BackColor = Color.Maroon
                ToolStripMenuItem8.BackColor = Color.MistyRose
                ToolStripMenuItem11.BackColor = Color.Maroon
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Инфо_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        Try
            ' Focus followed by Select gives the form input focus as soon as the pointer enters
            ' it, without a click.
            Me.Focus()
            Me.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.MouseEnter
        Try
            ' Entering this button also returns focus to the form, the same as entering the form
            ' itself.
            Me.Focus()
            Me.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.MouseEnter
        Try
            ' This button does the same as the other, so focus returns to the form from either
            ' toolbar button.
            Me.Focus()
            Me.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Инфо_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' ToolStrip1 on Каталог is shown before Аналог is closed. If setting Visible throws,
            ' the Close call is skipped.
            Try
                Каталог.ToolStrip1.Visible = True
                Аналог.Close()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class

' Editor form whose load handler takes a colour theme from the shared value
' Первоначальная.STILLEPRPO and then clears the current cell and selection of its three grids:
' DataGridView50, DataGridView51 and DataGridView51R. Value 1 gives a dark grey theme, value 2
' gives a maroon one, and any other value keeps the colours the controls already have. The public
' field MOZNO is reset to 0 on each load. On closing, the grid selections are cleared again before
' the form disposes itself.
Partial Public Class Механика_Редактор_опоры
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are declared WithEvents so that handlers in this class can attach to their events
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip8 As System.Windows.Forms.ToolStrip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView51 As System.Windows.Forms.DataGridView
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView50 As System.Windows.Forms.DataGridView
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView51R As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn63 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column42 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel

    ''' <summary>
    ''' Public field set to 0 on every load of the form; because it is Public, code outside this
    ''' class can read or change it.
    ''' </summary>
    Public MOZNO As Integer
    ''' <summary>
    ''' Theme and grid reset sit in separate Try blocks, so an exception while colouring is
    ''' discarded and the grid reset below still runs.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The two If blocks are independent, but only one can take effect because STILLEPRPO
            ' cannot equal both 1 and 2; for a value such as 0 or 3, neither runs.
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox1.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox2.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox3.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox4.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox5.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip8.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip3.BackColor = Color.FromArgb(64, 64, 64)
                ' Text boxes and the picture box get light grey (224,224,224) against the dark
                ' grey (64,64,64) used for the form, group boxes, tool strips, headers and labels.
                RichTextBox1.BackColor = Color.FromArgb(224, 224, 224)
                RichTextBox2.BackColor = Color.FromArgb(224, 224, 224)
                PictureBox10.BackColor = Color.FromArgb(224, 224, 224)
                ' Only each grid's column header style is recoloured, and cell colours are left
                ' unchanged.
                DataGridView50.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView51.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView51R.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                Label1.BackColor = Color.FromArgb(64, 64, 64)
                Label2.BackColor = Color.FromArgb(64, 64, 64)
                Label3.BackColor = Color.FromArgb(64, 64, 64)
                Label4.BackColor = Color.FromArgb(64, 64, 64)
                Label5.BackColor = Color.FromArgb(64, 64, 64)
                Label6.BackColor = Color.FromArgb(64, 64, 64)
            End If
            ' Covers the same controls as the dark theme, with Maroon for containers, tool strips,
            ' headers and labels, and MistyRose for the text boxes and picture box.
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                GroupBox1.BackColor = Color.Maroon
                GroupBox2.BackColor = Color.Maroon
                GroupBox3.BackColor = Color.Maroon
                GroupBox4.BackColor = Color.Maroon
                GroupBox5.BackColor = Color.Maroon
                ToolStrip8.BackColor = Color.Maroon
                ToolStrip3.BackColor = Color.Maroon
                RichTextBox1.BackColor = Color.MistyRose
                RichTextBox2.BackColor = Color.MistyRose
                PictureBox10.BackColor = Color.MistyRose
                DataGridView50.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView51.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView51R.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                Label1.BackColor = Color.Maroon
                Label2.BackColor = Color.Maroon
                Label3.BackColor = Color.Maroon
                Label4.BackColor = Color.Maroon
                Label5.BackColor = Color.Maroon
                Label6.BackColor = Color.Maroon
            End If
        Catch ex As Exception

        End Try
        Try
            ' Reset on every load, so a value set while an earlier instance was open does not
            ' apply here.
            MOZNO = 0
            ' Setting CurrentCell to Nothing before ClearSelection removes both the focused cell
            ' and any highlighted cells, so no grid shows a selection when the form first appears.
            DataGridView51R.CurrentCell = Nothing
            DataGridView51R.ClearSelection()
            DataGridView50.CurrentCell = Nothing
            DataGridView50.ClearSelection()
            DataGridView51.CurrentCell = Nothing
            DataGridView51.ClearSelection()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Repeats the load-time grid reset and then disposes the form; any exception is caught and
    ''' discarded so the closing event completes.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            DataGridView51R.CurrentCell = Nothing
            DataGridView51R.ClearSelection()
            DataGridView50.CurrentCell = Nothing
            DataGridView50.ClearSelection()
            DataGridView51.CurrentCell = Nothing
            DataGridView51.ClearSelection()
            ' Disposing releases the form and all its controls, so this instance cannot be shown
            ' again after it closes.
            Me.Dispose()
        Catch ex As Exception

        End Try
    End Sub
End Class

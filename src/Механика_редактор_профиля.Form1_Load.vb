' Prepares the profile-editor form when it loads, taking its starting state from the Механика form
' and from Первоначальная. It applies a colour scheme chosen by Первоначальная.STILLEPRPO. It then
' refills the combo boxes and the toolbar list from controls on Механика and copies two scale
' settings into MASHv and MASHg. Each stage sits in its own Try block that swallows exceptions, so
' a failure stops only the rest of that stage. MOZNO is 1 while loading and is set back to 0 at
' the end.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System
Imports System.Globalization.CultureInfo
Partial Public Class Механика_редактор_профиля
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Set before any control is changed, so change events raised by the assignments below run
        ' while MOZNO is 1.
        MOZNO = 1
        Try
            Label10.Text = "=" & "ΔH"
        Catch ex As Exception

        End Try
        Try
            If Первоначальная.STILLEPRPO = 0 Then

            End If
            ' Value 1 selects a dark grey scheme and 2 a maroon one; any other value leaves the
            ' designer colours in place.
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox1.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip1.BackColor = Color.FromArgb(64, 64, 64)

                Label1.BackColor = Color.FromArgb(64, 64, 64)
                Label2.BackColor = Color.FromArgb(64, 64, 64)
                Label3.BackColor = Color.FromArgb(64, 64, 64)
                Button2.BackColor = Color.FromArgb(64, 64, 64)
                Button5.BackColor = Color.FromArgb(64, 64, 64)
                PictureBox10.BackColor = Color.FromArgb(224, 224, 224)
                TrackBar1.BackColor = Color.FromArgb(64, 64, 64)

            End If

            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                GroupBox1.BackColor = Color.Maroon
                ToolStrip1.BackColor = Color.Maroon

                Label1.BackColor = Color.Maroon
                Label2.BackColor = Color.Maroon
                Label3.BackColor = Color.Maroon
                Button2.BackColor = Color.Maroon
                Button5.BackColor = Color.Maroon
                PictureBox10.BackColor = Color.MistyRose
                TrackBar1.BackColor = Color.MistyRose
            End If
        Catch ex As Exception

        End Try

        Try

            ' Needs at least three items in ToolStripComboBox2; otherwise the exception skips
            ' every later step of this block, including the list filling.
            ToolStripComboBox2.SelectedIndex = 2
            ComboBox1.Text = Nothing
            ComboBox2.Text = Nothing
            ComboBox3.Text = Nothing


            ComboBox1.Items.Clear()
            ComboBox2.Items.Clear()
            ComboBox3.Items.Clear()


            ' Copies ComboBox11's items one by one, so ComboBox1 gets the same entries in the same
            ' order.
            For l1 = 0 To Механика.ComboBox11.Items.Count - 1
                ComboBox1.Items.Add(CType(Механика.ComboBox11.Items.Item(l1), Object))
            Next

            ' Takes every second column starting at index 1; with six columns this reads the
            ' headers of columns 1, 3 and 5.
            For l1 = 1 To Механика.DataGridView2P.ColumnCount - 1 Step 2
                ToolStripComboBox1.Items.Add(Механика.DataGridView2P.Columns(l1).HeaderText)
            Next

            ' Index 0 or 1 maps to 1 or 2; any other index leaves MASHv at its previous value.
            If Механика.ComboBox8.SelectedIndex = 0 Then MASHv = 1
            If Механика.ComboBox8.SelectedIndex = 1 Then MASHv = 2
            If Механика.ComboBox7.SelectedIndex = 0 Then MASHg = 1
            If Механика.ComboBox7.SelectedIndex = 1 Then MASHg = 2
            ' ComboBox7 indexes 0 to 4 map to 1, 2, 5, 10 and 20; for example, index 3 sets MASHg
            ' to 10.
            If Механика.ComboBox7.SelectedIndex = 2 Then MASHg = 5
            If Механика.ComboBox7.SelectedIndex = 3 Then MASHg = 10
            If Механика.ComboBox7.SelectedIndex = 4 Then MASHg = 20

            ' Throws, and is caught, when DataGridView2P has fewer than two columns, since then no
            ' header was added.
            ToolStripComboBox1.SelectedIndex = 0
        Catch ex As Exception

        End Try


        ' Reached even after errors, because both Try blocks above catch every exception.
        MOZNO = 0

    End Sub
End Class

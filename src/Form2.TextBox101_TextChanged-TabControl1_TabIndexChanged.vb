' Part of Form2 that reacts to edits of a length field, a complexity choice and a second input
' box, and to tab switches. A change to the length in metres or to the complexity recalculates two
' counts from the length in whole kilometres. It then clears the specification grids, restores
' their default titles and resets the shared PRAZDELV, PRAZDELVgot and PSORTV2 values, so results
' built from the old inputs are dropped. Editing TextBox106 resets the same shared values and
' result grids. A tab switch shows or hides a fixed set of toolbar items for each tab index.
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports System.Data.OleDb
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The tab handler below shows these two items on tab 1 and hides them on tabs 0 and 2.
    ''' </summary>
    Friend WithEvents ToolStripButton44 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Handles both the length box and the complexity combo, so changing either one recomputes.
    ''' Each complexity multiplies the rounded kilometres by a pair of factors: Простая uses 2 and
    ''' 1, Средняя uses 3 and 1, Сложная uses 5 and 2. Any other combo text leaves TextBox104 and
    ''' TextBox105 unchanged.
    ''' </summary>
    Private Sub TextBox101_TextChanged(sender As Object, e As EventArgs) Handles TextBox101.TextChanged, ComboBox103.SelectedIndexChanged
        Try
            If ComboBox103.Text = "Простая" Then
                ' Text is converted to a number implicitly, so non-numeric input throws and the
                ' Catch clears TextBox104 and TextBox105. Math.Round rounds halves
                ' to even: 2500 m gives 2 km, so Простая gives 4 and 2, while 3500 m gives 4 km,
                ' so 8 and 4.
                TextBox104.Text = 2 * System.Math.Round(TextBox101.Text / 1000)  'пересчет из метров в километры
                TextBox105.Text = System.Math.Round(TextBox101.Text / 1000)
            End If
            If ComboBox103.Text = "Средняя" Then
                TextBox104.Text = 3 * System.Math.Round(TextBox101.Text / 1000)    'Средняя сложность
                TextBox105.Text = System.Math.Round(TextBox101.Text / 1000)
            End If
            ' For example, 4200 m rounds to 4 km, so Сложная gives 20 and 8.
            If ComboBox103.Text = "Сложная" Then
                TextBox104.Text = 5 * System.Math.Round(TextBox101.Text / 1000)   'Сложная
                TextBox105.Text = 2 * System.Math.Round(TextBox101.Text / 1000)
            End If
        Catch ex As Exception
            TextBox104.Text = ""
            TextBox105.Text = ""
        End Try
        Try
            ' This sits in its own Try, so the specification is cleared even when the numeric
            ' conversion above failed.
            DataGridView4.Rows.Clear()   'очистка спецификации при изменении протяжённости
            DataGridView60.Rows.Clear()
            DataGridView40.Rows.Clear()
            DataGridView400.Rows.Clear()
            TextBox22.Text = "Спецификация"
            TextBox220.Text = "Дополнительное оборудование"
            TextBox7.Text = "Ведомость объёмов работ"
            ToolStripLabel3.Text = ""
            ToolStripComboBox2.Text = Nothing
            DataGridView2.CurrentCell = Nothing
            DataGridView2.ClearSelection()
            Try
                ' Resets the shared section and sort values to their starting state. Grids 5, 500
                ' and 330 are cleared and hidden only when they hold rows, so empty grids keep
                ' their current visibility.
                PRAZDELV = ""
                PRAZDELVgot = ""
                PSORTV2 = "0"
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False
                End If
                If DataGridView500.RowCount <> 0 Then
                    DataGridView500.Rows.Clear()
                    DataGridView500.Visible = False
                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox106_TextChanged(sender As Object, e As EventArgs) Handles TextBox106.TextChanged
        Try
            ' Makes the comma the decimal separator. When a dot is replaced, assigning Text raises
            ' this handler again; that nested run finds no dot, so the chain stops after one extra
            ' pass.
            TextBox106.Text = TextBox106.Text.Replace(".", ",")
            ' Assigning Text moves the caret to the start, so it is put back at the end to let
            ' typing continue.
            TextBox106.SelectionStart = TextBox106.TextLength
            TextBox106.Focus()
            ' Any change to this value discards the shared section and sort state and the result
            ' grids, the same way the length handler does.
            Try
                PRAZDELV = ""
                PRAZDELVgot = ""
                PSORTV2 = "0"
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False
                End If
                If DataGridView500.RowCount <> 0 Then
                    DataGridView500.Rows.Clear()
                    DataGridView500.Visible = False
                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handles SelectedIndexChanged. Tab 1 shows all nine items, tab 0 hides
    ''' them all, and tab 2 shows only ToolStripButton10, ToolStripButton11 and ToolStripSeparator4.
    ''' Any other index leaves visibility as it was.
    ''' </summary>
    Private Sub TabControl1_TabIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedIndex = 1 Then
                ToolStripButton17.Visible = True
                ToolStripButton10.Visible = True
                ToolStripButton11.Visible = True
                ToolStripSeparator7.Visible = True
                ToolStripSeparator4.Visible = True
                ToolStripSeparator13.Visible = True
                ToolStripButton31.Visible = True

                ToolStripSeparator26.Visible = True
                ToolStripButton44.Visible = True
            End If
            If TabControl1.SelectedIndex = 0 Then
                ToolStripButton17.Visible = False
                ToolStripButton10.Visible = False
                ToolStripButton11.Visible = False
                ToolStripSeparator7.Visible = False
                ToolStripSeparator4.Visible = False
                ToolStripSeparator13.Visible = False
                ToolStripButton31.Visible = False

                ToolStripSeparator26.Visible = False
                ToolStripButton44.Visible = False
            End If
            If TabControl1.SelectedIndex = 2 Then
                ToolStripButton17.Visible = False
                ToolStripButton10.Visible = True
                ToolStripButton11.Visible = True
                ToolStripSeparator7.Visible = False
                ToolStripSeparator4.Visible = True
                ToolStripSeparator13.Visible = False
                ToolStripButton31.Visible = False

                ToolStripSeparator26.Visible = False
                ToolStripButton44.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

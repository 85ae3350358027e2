' Event handlers for a search form that keep a grid of support grades in step with a set of filter
' controls. A change to any of six combo boxes, thirteen check boxes or the text box calls FILTR
' and then resets the grid: the current cell and selection are cleared and the first column header
' is rewritten with the current row count. Each combo box has a same-numbered button, and both are
' paired by their handlers. Choosing a value shows that button. Clicking the button clears the
' combo box text and hides the button again. Every handler wraps its work in an empty Catch, so
' any exception ends that handler without a message.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Management
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml.Packaging
Imports Word = DocumentFormat.OpenXml.Wordprocessing
Imports A = DocumentFormat.OpenXml.Drawing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports PIC = DocumentFormat.OpenXml.Drawing.Pictures
Imports System.Data.SqlClient
Imports iTextSharp.text 'импортируем пространство имён библиотеки
Imports iTextSharp.text.pdf 'импортируем пространство имён библиотеки
Partial Public Class База_данных_поиск
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Combo boxes 1 to 5 and 20 are the filter lists; each one is matched by number to one of the
    ''' buttons declared below. WithEvents is needed so the Handles clauses in this class can bind
    ''' to them.
    ''' </summary>
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The grid whose rows are refreshed by FILTR; its first column header also serves as the live
    ''' result counter.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Buttons 1 to 5 and 20 each clear the combo box with the same number, and they are shown only
    ''' while that filter has been chosen.
    ''' </summary>
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox20 As System.Windows.Forms.ComboBox
    Friend WithEvents Button20 As System.Windows.Forms.Button

    ''' <summary>
    ''' Every filter handler below follows this pattern: reapply the filter, move focus to the grid,
    ''' drop the current cell and selection, then refresh the count in the header.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' If anything in the block throws, the rest is skipped. For example, if the grid has no
        ' columns, Columns(0) throws and Button1 is not made visible.
        Try
            FILTR()
            DataGridView1.Focus()
            ' Setting CurrentCell to Nothing leaves no cell current, so no row looks picked after
            ' the rows change. ClearSelection then removes any remaining highlight.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            ' RowCount is read after FILTR has run, so it reflects the filtered rows. With 12 rows
            ' left, the header reads "Марка опоры (12 шт.)". RowCount also includes the new-row
            ' placeholder when the grid allows adding rows.
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
            ' The clear button appears only after a choice in this combo box, so it is not offered
            ' while the filter is unused.
            Button1.Visible = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Check boxes have no paired clear button, so their handlers stop after updating the header.
    ''' </summary>
    Private Sub CheckBox13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same refresh as ComboBox1, but reveals Button3, which clears this box.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
            Button3.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same refresh, paired with Button5.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
            Button5.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same refresh, paired with Button2.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
            Button2.Visible = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same refresh, paired with Button20. The numbering is out of sequence, but the pairing still
    ''' follows the shared number.
    ''' </summary>
    Private Sub ComboBox20_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox20.SelectedIndexChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
            Button20.Visible = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one does not call DataGridView1.Focus. Moving focus to the
    ''' grid on every keystroke would take it out of the text box while the user is still typing.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Try

            FILTR()

            ' The grid still loses its current cell and selection on each keystroke, so the header
            ' count always matches the text typed so far.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Same refresh, paired with Button4.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
            Button4.Visible = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each check box handler from here to CheckBox11 is the same refresh with no button to show,
    ''' so checking or unchecking a box reapplies every filter at once.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckBox12 uses the same refresh as the other check boxes.
    ''' </summary>
    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This is the last check box handler and repeats the same refresh.
    ''' </summary>
    Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        Try
            FILTR()
            DataGridView1.Focus()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DataGridView1.Columns(0).HeaderText = "Марка опоры (" & DataGridView1.RowCount & " шт.)"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The text is cleared before the button is hidden. If clearing the text raises
    ''' SelectedIndexChanged, that handler sets Button1 visible again, and the next line hides it
    ''' afterwards. Any refiltering then happens through that handler, not here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Assigning Nothing leaves the combo box with empty text, so this filter no longer
            ' narrows the rows.
            ComboBox1.Text = Nothing
            Button1.Visible = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same clearing order for ComboBox2 and Button2.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ComboBox2.Text = Nothing
            Button2.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same clearing order for ComboBox20 and Button20.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Try
            ComboBox20.Text = Nothing
            Button20.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same clearing order for ComboBox3 and Button3.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            ComboBox3.Text = Nothing
            Button3.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same clearing order for ComboBox4 and Button4.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            ComboBox4.Text = Nothing
            Button4.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same clearing order for ComboBox5 and Button5. If the clear throws, the empty Catch leaves
    ''' the button visible.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            ComboBox5.Text = Nothing
            Button5.Visible = False
        Catch ex As Exception

        End Try
    End Sub

End Class

' Validates and edits per-line span data held in one delimited string in cell 6 of DataGridView2
' row stroka. DataGridView60 shows the spans of the line chosen in ToolStripComboBox2, and
' DataGridView40 shows the entries of the span chosen by clicking column 2. The string splits by
' '#' into lines, each line by '^' into spans, and each span by '*' into two leading fields
' followed by repeating triples. Loading handlers set the shared flag pred to 1, so the
' CellValueChanged handlers, which act only when pred is 0, do not write the grids back while they
' are being filled. Every write-back rebuilds the whole string, then empties and hides
' DataGridView5, DataGridView500 and DataGridView330 and resets the PRAZDEL/PSORT fields.
Imports System.Windows.Controls.DataGrid
Imports System.Windows.Controls
Imports System.Windows.Forms.DataGridView
Imports System.Windows.Controls.DataGridCellInfo
Imports System.Data.SqlClient
Imports System
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.IO.TextReader
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Text.RegularExpressions
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.xml
Imports System.Drawing.Text
Imports Newtonsoft.Json
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 after the Добавить dialog is first opened from ToolStripMenuItem30, Button27 or
    ''' Button28; apart from that assignment, both branches in those handlers open the dialog the
    ''' same way.
    ''' </summary>
    Dim MOZHNO As Integer

    ''' <summary>
    ''' Filters the text of the editing control for column 1 of DataGridView4 as it changes. When
    ''' column 2 of the same row holds "шт." only digits stay; otherwise digits and commas stay. The
    ''' sender is cast to DataGridViewTextBoxEditingControl, so this must be wired to that control's
    ''' TextChanged. Any exception, such as CurrentCell being Nothing, is swallowed.
    ''' </summary>
    Sub CellEditing23(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If DataGridView4.CurrentCell.ColumnIndex = 1 Then
                Dim vTB As DataGridViewTextBoxEditingControl = sender
                Dim pattern_replace As String
                If DataGridView4(2, DataGridView4.CurrentCell.RowIndex).Value = "шт." Then
                    pattern_replace = "[^0-9]"
                    If Regex.IsMatch(vTB.Text, pattern_replace) = True Then
                        Dim vCurPos As Integer = vTB.SelectionStart
                        ' Counts only the rejected characters left of the caret. For example, text
                        ' "1a2b3" with the caret at 4 has two rejected characters in "1a2b", so
                        ' the text becomes "123" and the caret goes to 2.
                        Dim removed As Integer = Regex.Matches(vTB.Text.Substring(0, vCurPos), pattern_replace).Count
                        ' Assigning Text raises TextChanged again, but the cleaned text no longer
                        ' matches the pattern, so the nested call does nothing.
                        vTB.Text = Regex.Replace(vTB.Text, pattern_replace, "")
                        ' The cursor steps back by the number of characters removed before it.
                        vTB.SelectionStart = vCurPos - removed
                        ' xRes holds half the form height and yRes half the width, and the Show
                        ' call below receives yRes before xRes.
                        Dim xRes = CType((Me.Height / 2), Integer)
                        Dim yRes = CType((Me.Width / 2), Integer)
                        Tt.ForeColor = System.Drawing.Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = System.Drawing.Color.DarkRed
                        Tt.Show("Введите целое число!!!", Me, yRes, xRes, 3000)
                    End If
                Else
                    ' Commas are kept so a value such as "1,5" survives; the pattern does not
                    ' limit how many commas appear.
                    pattern_replace = "[^0-9,]"
                    If Regex.IsMatch(vTB.Text, pattern_replace) = True Then
                        ' Uses the same caret bookkeeping as the integer branch, with commas
                        ' treated as allowed and therefore not counted.
                        Dim vCurPos As Integer = vTB.SelectionStart
                        Dim removed As Integer = Regex.Matches(vTB.Text.Substring(0, vCurPos), pattern_replace).Count
                        vTB.Text = Regex.Replace(vTB.Text, pattern_replace, "")
                        vTB.SelectionStart = vCurPos - removed
                        Dim xRes = CType((Me.Height / 2), Integer)
                        Dim yRes = CType((Me.Width / 2), Integer)
                        Tt.ForeColor = System.Drawing.Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = System.Drawing.Color.DarkRed
                        Tt.Show("Введите целое число (с запятой)!!!", Me, yRes, xRes, 3000)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the Добавить dialog modally with dobavit set to 21, but only when DataGridView4 has at
    ''' least one row. ShowDialog blocks until the dialog closes, so MOZHNO changes only after it
    ''' returns.
    ''' </summary>
    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        Try
            If DataGridView4.Rows.Count <> 0 Then
                If MOZHNO = 0 Then
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                    MOZHNO = 1
                Else
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Behaves the same as ToolStripMenuItem30_Click, so the button and the menu item give two
    ''' entry points to the same dialog with dobavit 21.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        Try
            If DataGridView4.Rows.Count <> 0 Then
                If MOZHNO = 0 Then
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                    MOZHNO = 1
                Else
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs when a column-2 cell of DataGridView2 changes outside a load (pred is 0). It totals
    ''' column 2 over all rows, shows the total in TextBox14 and clears the dependent grids. Cells
    ''' holding "0" or empty are skipped; any other value goes through CInt, and a non-numeric one
    ''' throws into the inner Catch, which leaves TextBox14 and the dependent grids unchanged.
    ''' </summary>
    Private Sub DataGridView2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        Try
            ' A RowIndex of -1 is the header row, so header changes are ignored.
            If e.RowIndex <> -1 And pred = 0 Then
                Try
                    If e.ColumnIndex = 2 Then
                        Dim KOL = 0
                        For i = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2(2, i).Value <> "0" And DataGridView2(2, i).Value <> "" Then
                                ' For example, rows holding "3", "" and "5" give KOL = 8, and
                                ' TextBox14 then reads "Опоры ВЛ (всего - 8 шт.)".
                                KOL = KOL + CInt(DataGridView2(2, i).Value)
                            End If
                        Next
                        If KOL = 0 Then
                            TextBox14.Text = "Опоры ВЛ"
                        Else
                            TextBox14.Text = "Опоры ВЛ (всего - " & KOL & " шт.)"
                        End If
                        Try
                            ' The fields are reset and the three grids emptied after every change
                            ' to the shared data in this file. Rows are cleared only when present,
                            ' and each grid is hidden at the same time.
                            PRAZDEL = "" : PRAZDELV = ""
                            PRAZDELgot = "" : PRAZDELVgot = ""
                            PSORT2 = "0" : PSORTV2 = "0"
                            If DataGridView5.RowCount <> 0 Then
                                DataGridView5.Rows.Clear() : DataGridView5.Visible = False
                            End If
                            If DataGridView500.RowCount <> 0 Then
                                DataGridView500.Rows.Clear() : DataGridView500.Visible = False
                            End If
                            If DataGridView330.RowCount <> 0 Then
                                DataGridView330.Rows.Clear() : DataGridView330.Visible = False
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reloads DataGridView60 with the spans of the line whose index equals the selected item
    ''' index. It then empties DataGridView40 and sets strokaDOP to -1, so Button28 does nothing
    ''' until a span is clicked again. pred stays 1 throughout, so Rows.Add and the value
    ''' assignments do not trigger the write-back in DataGridView60_CellValueChanged; pred is reset
    ''' even when the inner block fails.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        Try
            If pred = 0 And DataGridView4.RowCount <> 0 Then
                pred = 1
                Try
                    'Заполняем пролеты
                    DataGridView60.Rows.Clear()
                    'ШАГ 1 разбить на массив по символу #
                    Dim strarr As String() = DataGridView2.Rows(stroka).Cells(6).Value.ToString().Split("#"c)

                    'ШАГ 2 разбить на массив по символу ^
                    Dim strarr2 As String() = strarr(ToolStripComboBox2.SelectedIndex).Split("^"c)

                    For i = 0 To strarr2.Length - 1
                        If strarr2(i) <> "" Then
                            'ШАГ 3 разбить на массив по символу *
                            Dim strarr3 As String() = strarr2(i).Split("*"c)
                            ' Only spans with at least two fields get a row, with field 1 in
                            ' column 0 and field 0 in column 1. For example, "12*A1*..." gives
                            ' column 0 "A1" and column 1 "12".
                            If strarr3.Length > 1 Then
                                DataGridView60.Rows.Add()
                                DataGridView60.Item(0, DataGridView60.RowCount - 1).Value = strarr3(1)
                                DataGridView60.Item(1, DataGridView60.RowCount - 1).Value = strarr3(0)
                            End If
                        End If
                    Next
                    ' Clearing the current cell and the selection leaves no span highlighted, so
                    ' the user must click column 2 to pick one.
                    DataGridView60.CurrentCell = Nothing
                    DataGridView60.ClearSelection()
                    DataGridView40.Rows.Clear()
                    strokaDOP = -1
                    ' The label shows the index plus one, so the first item reads "- линия №1".
                    ToolStripLabel3.Text = "- линия №" & ToolStripComboBox2.SelectedIndex + 1
                Catch ex As Exception

                End Try
                pred = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes an edit in column 1 of DataGridView60 back into field 0 of the matching span. It then
    ''' re-joins spans with '^' and lines with '#' and stores the result in cell 6 of DataGridView2
    ''' row stroka. The grid row index is used directly as the span index, and the other fields of
    ''' the span are kept unchanged.
    ''' </summary>
    Private Sub DataGridView60_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView60.CellValueChanged
        If pred = 0 Then
            Try
                If e.ColumnIndex = 1 Then
                    'ШАГ 1 разбить на массив по символу #
                    Dim strarr As String() = DataGridView2.Rows(stroka).Cells(6).Value.ToString().Split("#"c)

                    'ШАГ 2 разбить на массив по символу ^
                    Dim strarr2 As String() = strarr(ToolStripComboBox2.SelectedIndex).Split("^"c)

                    'ШАГ 3 разбить на массив по символу *
                    Dim strarr3 As String() = strarr2(e.RowIndex).Split("*"c)
                    ' Only field 0 is replaced; for example, span "12*A1*M1*2*м2" edited to 15
                    ' becomes "15*A1*M1*2*м2".
                    strarr3(0) = DataGridView60(1, e.RowIndex).Value

                    ' The three loops join with the same separators used to split, so the string
                    ' round-trips unchanged except for the edited field.
                    Dim stroka1 = ""
                    For s = 0 To strarr3.Length - 1
                        If s = 0 Then
                            stroka1 = strarr3(s)
                        Else
                            stroka1 = stroka1 + "*" + strarr3(s)
                        End If
                    Next
                    strarr2(e.RowIndex) = stroka1

                    stroka1 = ""
                    For s = 0 To strarr2.Length - 1
                        If s = 0 Then
                            stroka1 = strarr2(s)
                        Else
                            stroka1 = stroka1 + "^" + strarr2(s)
                        End If
                    Next
                    strarr(ToolStripComboBox2.SelectedIndex) = stroka1

                    stroka1 = ""
                    For s = 0 To strarr.Length - 1
                        If s = 0 Then
                            stroka1 = strarr(s)
                        Else
                            stroka1 = stroka1 + "#" + strarr(s)
                        End If
                    Next

                    ' Assigning this cell raises DataGridView2.CellValueChanged for column 6,
                    ' which DataGridView2_CellValueChanged ignores because it reacts only to
                    ' column 2.
                    DataGridView2.Rows(stroka).Cells(6).Value = stroka1
                    Try
                        PRAZDEL = "" : PRAZDELV = ""
                        PRAZDELgot = "" : PRAZDELVgot = ""
                        PSORT2 = "0" : PSORTV2 = "0"
                        If DataGridView5.RowCount <> 0 Then
                            DataGridView5.Rows.Clear() : DataGridView5.Visible = False
                        End If
                        If DataGridView500.RowCount <> 0 Then
                            DataGridView500.Rows.Clear() : DataGridView500.Visible = False
                        End If
                        If DataGridView330.RowCount <> 0 Then
                            DataGridView330.Rows.Clear() : DataGridView330.Visible = False
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Attaches CellEditing60 to the editing control's TextChanged when column 1 starts editing.
    ''' The grid reuses its editing control across cells, so removing the handler first keeps a
    ''' single subscription instead of adding one more per edit.
    ''' </summary>
    Sub EditStart60(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView60.EditingControlShowing
        Try
            If DataGridView60.RowCount > 0 Then
                If DataGridView60.CurrentCell.ColumnIndex = 1 Then
                    RemoveHandler DataGridView60.EditingControl.TextChanged, AddressOf CellEditing60
                    AddHandler DataGridView60.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing60)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Strips every non-digit from the column-1 editor of DataGridView60 as the text changes. It
    ''' keeps the caret after the same visible character, the same way as the "шт." branch of
    ''' CellEditing23.
    ''' </summary>
    Sub CellEditing60(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If DataGridView60.CurrentCell.ColumnIndex = 1 Then
                Dim vTB As DataGridViewTextBoxEditingControl = sender
                Dim pattern_replace As String
                pattern_replace = "[^0-9]"
                If Regex.IsMatch(vTB.Text, pattern_replace) = True Then
                    Dim vCurPos As Integer = vTB.SelectionStart
                    Dim removed As Integer = Regex.Matches(vTB.Text.Substring(0, vCurPos), pattern_replace).Count
                    vTB.Text = Regex.Replace(vTB.Text, pattern_replace, "")
                    vTB.SelectionStart = vCurPos - removed
                    Dim xRes = CType((Me.Height / 2), Integer)
                    Dim yRes = CType((Me.Width / 2), Integer)
                    Tt.ForeColor = System.Drawing.Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = System.Drawing.Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, yRes, xRes, 3000)
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A click on column 2 of a span row loads that span's entries into DataGridView40 and records
    ''' the row in strokaDOP for later write-backs. pred stays 1 for the whole handler, so filling
    ''' DataGridView40 does not trigger the rebuild in DataGridView40_CellValueChanged. pred is
    ''' reset at the end whichever column was clicked.
    ''' </summary>
    Private Sub DataGridView60_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView60.CellClick
        pred = 1
        Try
            If e.ColumnIndex = 2 Then
                strokaDOP = e.RowIndex
                Try
                    DataGridView40.Rows.Clear()
                    DataGridView40.Visible = True
                    'ШАГ 1 разбить на массив по символу #
                    Dim strarr As String() = DataGridView2.Rows(stroka).Cells(6).Value.ToString().Split("#"c)

                    'ШАГ 2 разбить на массив по символу ^
                    Dim strarr2 As String() = strarr(ToolStripComboBox2.SelectedIndex).Split("^"c)

                    ' Skips loading when the clicked grid row has no span at that index in
                    ' strarr2.
                    If strarr2.Length - 1 >= e.RowIndex Then
                        ' The two Remove calls drop the two leading fields and their '*'
                        ' separators. For example, "12*A1*M1*2*м2*M2*1*шт." becomes
                        ' "A1*M1*2*м2*M2*1*шт." and then "M1*2*м2*M2*1*шт.".
                        Dim info As String = strarr2(e.RowIndex).Remove(0, strarr2(e.RowIndex).IndexOf("*") + 1)
                        info = info.Remove(0, info.IndexOf("*") + 1)
                        'ШАГ 3 разбить на массив по символу *
                        Dim strarr3 As String() = info.ToString().Split("*"c)
                        ' Each row takes three fields, and the Double quotient is converted to
                        ' Integer. So 6 fields give 2 rows, and a single leftover field (1/3)
                        ' gives 0 rows.
                        DataGridView40.RowCount = strarr3.Length / 3
                        DataGridView40.Refresh()

                        For i = 0 To DataGridView40.RowCount - 1
                            Try
                                ' Column 0 is a combo box cell. Its items are filled before its
                                ' value is set, because a DataGridViewComboBoxCell value that is
                                ' not in Items raises the grid's DataError.
                                Dim c As DataGridViewComboBoxCell = DirectCast(DataGridView40(0, i), DataGridViewComboBoxCell)

                                Try
                                    For r = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                        ' Finds the first row of Первоначальная_База.DataGridView2
                                        ' whose columns 1 and 10, joined by a space, equal the
                                        ' stored name. That row's column 14, split by '^', becomes
                                        ' the list of choices.
                                        If Первоначальная_База.DataGridView2.Item(1, r).Value + " " + Первоначальная_База.DataGridView2.Item(10, r).Value = (strarr3(i * 3 + 0)) Then
                                            If Первоначальная_База.DataGridView2.Item(14, r).Value <> Nothing Then
                                                Dim strarr60 As String() = Первоначальная_База.DataGridView2.Item(14, r).Value.ToString().Split("^"c)
                                                For j = 0 To strarr60.Length - 1
                                                    c.Items.Add(strarr60(j))
                                                Next
                                            End If

                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try

                                ' Adds the stored name when the lookup did not supply it, so the
                                ' value assignment below finds it in Items.
                                If c.Items.Contains(strarr3(i * 3 + 0)) = False Then
                                    c.Items.Add(strarr3(i * 3 + 0))
                                End If

                                DataGridView40(0, i).Value = strarr3(i * 3 + 0)
                            Catch ex As Exception

                            End Try

                            DataGridView40(1, i).Value = strarr3(i * 3 + 1)
                            ' Units are shown with superscripts, so "м2" becomes "м²"; column 3
                            ' repeats the span's column 0 value on every entry row.
                            DataGridView40(2, i).Value = strarr3(i * 3 + 2).Replace("м2", "м²").Replace("м3", "м³")
                            DataGridView40(3, i).Value = DataGridView60(0, strokaDOP).Value
                        Next
                        DataGridView40.CurrentCell = Nothing
                        DataGridView40.ClearSelection()
                    End If

                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        pred = 0
    End Sub
    ''' <summary>
    ''' Clearing the current cell while column 0 is dirty ends the edit. This commits a combo box
    ''' choice at once and fires CellValueChanged without waiting for the user to leave the cell.
    ''' </summary>
    Private Sub DataGridView40_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView40.CurrentCellDirtyStateChanged
        Try
            If DataGridView40.CurrentCell.ColumnIndex = 0 Then
                DataGridView40.ClearSelection()
                DataGridView40.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Handles clicks on DataGridView40 by column: column 4 passes the row's column 0 value to
    ''' Form1.INFOKATALOG, column 5 deletes the row and writes the remaining entries back into the
    ''' span at strokaDOP, and column 0 opens the combo box editor. Each case runs in its own Try,
    ''' so a failure in one does not stop the others, and pred returns to 0 at the end.
    ''' </summary>
    Private Sub DataGridView40_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView40.CellClick
        Try
            If e.ColumnIndex = 4 Then
                Form1.INFOKATALOG(DataGridView40(0, DataGridView40.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception

        End Try
        Try
            If e.ColumnIndex = 5 Then
                pred = 1
                DataGridView40.Rows.RemoveAt(e.RowIndex)
                ' Rebuilds the entries as the column 0, 1 and 2 values of each row joined by '*',
                ' with no separator after the last row. When no rows remain, the string is empty.
                Dim stroka1 = ""
                For i = 0 To DataGridView40.Rows.Count - 1
                    If i = DataGridView40.Rows.Count - 1 Then
                        stroka1 = stroka1 + DataGridView40(0, i).Value + "*" + DataGridView40(1, i).Value + "*" + DataGridView40(2, i).Value
                    Else
                        stroka1 = stroka1 + DataGridView40(0, i).Value + "*" + DataGridView40(1, i).Value + "*" + DataGridView40(2, i).Value + "*"
                    End If
                Next

                'ШАГ 1 разбить на массив по символу #
                Dim strarr As String() = DataGridView2.Rows(stroka).Cells(6).Value.ToString().Split("#"c)

                'ШАГ 2 разбить на массив по символу ^
                Dim strarr2 As String() = strarr(ToolStripComboBox2.SelectedIndex).Split("^"c)

                'ШАГ 3 разбить на массив по символу *
                Dim strarr3 As String() = strarr2(strokaDOP).Split("*"c)
                ' Rebuilds the span from DataGridView60 column 1 and then column 0, reversing the
                ' order used at load time, so the leading fields keep their original positions.
                ' With no entries left, the span ends in a '*' after the second field, as in
                ' "12*A1*".
                strarr2(strokaDOP) = DataGridView60(1, strokaDOP).Value + "*" + DataGridView60(0, strokaDOP).Value + "*" + stroka1
                stroka1 = ""
                For s = 0 To strarr2.Length - 1
                    If s = 0 Then
                        stroka1 = strarr2(s)
                    Else
                        stroka1 = stroka1 + "^" + strarr2(s)
                    End If
                Next
                strarr(ToolStripComboBox2.SelectedIndex) = stroka1

                stroka1 = ""
                For s = 0 To strarr.Length - 1
                    If s = 0 Then
                        stroka1 = strarr(s)
                    Else
                        stroka1 = stroka1 + "#" + strarr(s)
                    End If
                Next

                DataGridView2.Rows(stroka).Cells(6).Value = stroka1
                Try
                    PRAZDELV = "" : PRAZDELVgot = "" : PSORTV2 = "0"
                    If DataGridView5.RowCount <> 0 Then
                        DataGridView5.Rows.Clear() : DataGridView5.Visible = False
                    End If
                    If DataGridView500.RowCount <> 0 Then
                        DataGridView500.Rows.Clear() : DataGridView500.Visible = False
                    End If
                    If DataGridView330.RowCount <> 0 Then
                        DataGridView330.Rows.Clear() : DataGridView330.Visible = False
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' Random.Next with equal bounds returns that bound, so the arguments are
                    ' always 2000 and the height always 100.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()

                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
        Try
            ' A click on column 0 enters edit mode and sends F4, which opens the combo box
            ' drop-down with a single click.
            If e.ColumnIndex = 0 Then
                DataGridView40.CurrentCell = DataGridView40.Item(e.ColumnIndex, e.RowIndex)
                If Not DataGridView40.CurrentCell.IsInEditMode Then
                    DataGridView40.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch

        End Try
        pred = 0
    End Sub
    ''' <summary>
    ''' After a user edit in columns 0 to 2, this rebuilds the span at strokaDOP from every
    ''' DataGridView40 row, the same way as the delete path of the click handler. It is skipped
    ''' while pred is 1, which covers the loading in DataGridView60_CellClick. With strokaDOP at -1,
    ''' the array index throws and the Catch discards the write-back.
    ''' </summary>
    Private Sub DataGridView40_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView40.CellValueChanged
        If pred = 0 Then
            Try
                If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Or e.ColumnIndex = 2 Then
                    Dim stroka1 = ""
                    For i = 0 To DataGridView40.Rows.Count - 1
                        If i = DataGridView40.Rows.Count - 1 Then
                            stroka1 = stroka1 + DataGridView40(0, i).Value + "*" + DataGridView40(1, i).Value + "*" + DataGridView40(2, i).Value
                        Else
                            stroka1 = stroka1 + DataGridView40(0, i).Value + "*" + DataGridView40(1, i).Value + "*" + DataGridView40(2, i).Value + "*"
                        End If
                    Next

                    'ШАГ 1 разбить на массив по символу #
                    Dim strarr As String() = DataGridView2.Rows(stroka).Cells(6).Value.ToString().Split("#"c)

                    'ШАГ 2 разбить на массив по символу ^
                    Dim strarr2 As String() = strarr(ToolStripComboBox2.SelectedIndex).Split("^"c)

                    'ШАГ 3 разбить на массив по символу *
                    Dim strarr3 As String() = strarr2(strokaDOP).Split("*"c)
                    ' For example, rows ("M1","2","м²") and ("M2","1","шт.") with span fields 12
                    ' and A1 give "12*A1*M1*2*м²*M2*1*шт.".
                    strarr2(strokaDOP) = DataGridView60(1, strokaDOP).Value + "*" + DataGridView60(0, strokaDOP).Value + "*" + stroka1
                    stroka1 = ""
                    For s = 0 To strarr2.Length - 1
                        If s = 0 Then
                            stroka1 = strarr2(s)
                        Else
                            stroka1 = stroka1 + "^" + strarr2(s)
                        End If
                    Next
                    strarr(ToolStripComboBox2.SelectedIndex) = stroka1

                    stroka1 = ""
                    For s = 0 To strarr.Length - 1
                        If s = 0 Then
                            stroka1 = strarr(s)
                        Else
                            stroka1 = stroka1 + "#" + strarr(s)
                        End If
                    Next

                    DataGridView2.Rows(stroka).Cells(6).Value = stroka1
                    Try
                        ' Only the PRAZDELV, PRAZDELVgot and PSORTV2 group is reset here, whereas
                        ' edits in DataGridView60 also reset PRAZDEL, PRAZDELgot and PSORT2.
                        PRAZDELV = "" : PRAZDELVgot = "" : PSORTV2 = "0"
                        If DataGridView5.RowCount <> 0 Then
                            DataGridView5.Rows.Clear() : DataGridView5.Visible = False
                        End If
                        If DataGridView500.RowCount <> 0 Then
                            DataGridView500.Rows.Clear() : DataGridView500.Visible = False
                        End If
                        If DataGridView330.RowCount <> 0 Then
                            DataGridView330.Rows.Clear() : DataGridView330.Visible = False
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens the Добавить dialog with dobavit 210, but only after a span has been picked in
    ''' DataGridView60, that is, while strokaDOP is not -1.
    ''' </summary>
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Try
            If strokaDOP <> -1 Then
                If MOZHNO = 0 Then
                    Добавить.dobavit = 210
                    Добавить.ShowDialog(Me)
                    MOZHNO = 1
                Else
                    Добавить.dobavit = 210
                    Добавить.ShowDialog(Me)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies the same commit-on-change handling as DataGridView40, here to column 2 of
    ''' DataGridView400.
    ''' </summary>
    Private Sub DataGridView400_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView400.CurrentCellDirtyStateChanged
        Try
            If DataGridView400.CurrentCell.ColumnIndex = 2 Then
                DataGridView400.ClearSelection()
                DataGridView400.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class

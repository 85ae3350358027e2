' Event handlers of Form2 that maintain DataGridView500. In that grid, row 0 holds per-column
' multipliers, a pink (255,192,192) column-0 cell or a yellow column-1 cell marks a special row,
' and column 0 receives outline numbers. Three menu commands write those numbers from the colours.
' A mouse-down on column 1 or 2 records the cell in stroka10/stroka11 and fills
' ContextMenuStrip100 with alternatives read from column 14 of Первоначальная_База.DataGridView2.
' Picking one copies that source row's fields into the recorded row, so a mouse-down must come
' before the menu click. Keyboard, editing and value-change handlers clear or paste cells, limit
' columns after 11 to digits and commas, and keep column 5 as the weighted sum of columns 13
' onward.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.IO.Compression
Imports System.Net.Mail
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ServiceProcess
Imports System.Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.tool.xml
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports j = DocumentFormat.OpenXml.Spreadsheet
Imports v = DocumentFormat.OpenXml.Office.Drawing
Imports vc = DocumentFormat.OpenXml.VariantTypes
Imports ap = DocumentFormat.OpenXml.ExtendedProperties
Imports a = DocumentFormat.OpenXml.Drawing
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index of the last cell pressed in column 1 or 2, with any mouse button;
    ''' ContextMenuStrip100_Click writes the chosen alternative into this row.
    ''' </summary>
    Public stroka10 As Integer
    ''' <summary>
    ''' Column index (1 or 2) of that same cell; only CellMouseDown reads it back.
    ''' </summary>
    Public stroka11 As Integer
#Region " "

#End Region


    ''' <summary>
    ''' Numbers column 0 in two modes. Until the first yellow row, plain rows get "0.n", with n
    ''' counting across all of them; from the first yellow row on, plain rows get consecutive whole
    ''' numbers. Yellow and pink rows are blanked. Example: plain, plain, yellow, plain, plain gives
    ''' "0.1", "0.2", "", "1", "2".
    ''' </summary>
    Private Sub ToolStripMenuItem53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem53.Click
        Try

            Dim stroka1 As Integer = 1
            Dim stroka2 As Integer = 1
            Dim raz0 As Integer = 0
            ' Starts at row 1, so row 0, which CellValueChanged reads as the multiplier row, is
            ' never renumbered.
            For i As Integer = 1 To DataGridView500.RowCount - 1


                If DataGridView500.Item(0, i).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    If DataGridView500.Item(1, i).Style.BackColor <> Color.Yellow Then
                        ' raz0 never returns to 0, so one yellow row switches every later plain
                        ' row to whole numbers; stroka2 keeps counting and is not reset.
                        If raz0 = 1 Then
                            DataGridView500.Item(0, i).Value = CType(stroka1, String)
                            stroka1 = stroka1 + 1
                        Else
                            DataGridView500.Item(0, i).Value = CType((stroka1 - 1), String) & "." & CType(stroka2, String)
                            stroka2 = stroka2 + 1

                        End If
                    Else
                        If i = 0 Then
                            DataGridView500.Item(0, i).Value = CType("", String)
                            stroka1 = stroka1 + 1
                        Else
                            DataGridView500.Item(0, i).Value = CType("", String)
                            raz0 = 1
                        End If

                    End If

                Else
                    DataGridView500.Item(0, i).Value = CType("", String)
                End If

            Next
            Try
                ' rng.Next(2000, 2000) and rng.Next(100, 100) return 2000 and 100 because the
                ' bounds are equal; a failure showing the toast is ignored and the numbers already
                ' written stay.
                Dim toast3 As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {
                                   .Height = rng.Next(100, 100)
                                      }
                toast3.Show()
            Catch t3 As Exception

            End Try


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Three-level numbering: pink rows get top numbers, yellow rows get second-level numbers under
    ''' the last pink row, and other rows get third-level numbers under the last yellow row. Trace
    ''' for pink, yellow, plain, plain, pink, plain: "1", "1.1", "1.1.1", "1.1.2", "2", "2.1".
    ''' </summary>
    Private Sub ToolStripMenuItem54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem54.Click
        Try
            Dim stroka1 As Integer = 1
            Dim stroka2 As Integer = 1
            Dim stroka3 As Integer = 1
            Dim stroka4 As Integer = 1
            Dim raz0 As Integer = 0
            For i As Integer = 1 To DataGridView500.RowCount - 1


                If DataGridView500.Item(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    ' When yellow rows came before the first pink row, stroka3 has already counted
                    ' them, so the first pink row continues from that count. Example: yellow,
                    ' plain, pink gives "1", "1.1", "2".
                    If stroka3 <> 1 And raz0 = 0 Then
                        stroka1 = stroka3
                        raz0 = 1
                    End If
                    DataGridView500.Item(0, i).Value = CType(stroka1, String)
                    stroka1 = stroka1 + 1
                    raz0 = 1
                    ' A new top-level row restarts the second and third levels at 1.
                    stroka3 = 1
                    stroka4 = 1
                Else
                    If DataGridView500.Item(1, i).Style.BackColor = Color.Yellow Then
                        ' stroka1 still being 1 means no pink row has been seen yet, so the yellow
                        ' row gets a bare number.
                        If stroka1 = 1 Then
                            DataGridView500.Item(0, i).Value = CType(stroka3, String)
                            stroka3 = stroka3 + 1
                            stroka4 = 1
                        Else
                            DataGridView500.Item(0, i).Value = CType((stroka1 - 1), String) & "." & CType(stroka3, String)
                            stroka3 = stroka3 + 1
                            stroka4 = 1
                        End If
                    Else
                        ' Plain rows choose their prefix from what has been seen: only yellow
                        ' rows, a pink row with no yellow row since it, or both.
                        If stroka1 = 1 Then
                            DataGridView500.Item(0, i).Value = CType((stroka3 - 1), String) & "." & CType(stroka4, String)
                            stroka4 = stroka4 + 1
                        Else
                            If stroka3 = 1 Then
                                DataGridView500.Item(0, i).Value = CType((stroka1 - 1), String) & "." & CType(stroka4, String)
                                stroka4 = stroka4 + 1
                            Else
                                DataGridView500.Item(0, i).Value = (stroka1 - 1) & "." & (stroka3 - 1) & "." & (stroka4)
                                stroka4 = stroka4 + 1

                            End If
                        End If
                    End If


                End If

            Next
            Try
                Dim toast3 As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {
                                   .Height = rng.Next(100, 100)
                                      }
                toast3.Show()
            Catch t3 As Exception

            End Try

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Two-level numbering that blanks pink rows. Each yellow row gets the next whole number, and
    ''' the plain rows after it get "heading.n". Example: yellow, plain, plain, yellow, plain gives
    ''' "1", "1.1", "1.2", "2", "2.1"; plain rows before any yellow row get "0.n".
    ''' </summary>
    Private Sub ToolStripMenuItem55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem55.Click
        Try

            Dim stroka1 As Integer = 1
            Dim stroka2 As Integer = 1
            Dim stroka3 As Integer = 1
            Dim stroka4 As Integer = 1

            For i As Integer = 1 To DataGridView500.RowCount - 1


                If DataGridView500.Item(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then

                    DataGridView500.Item(0, i).Value = CType("", String)

                Else
                    If DataGridView500.Item(1, i).Style.BackColor = Color.Yellow Then

                        DataGridView500.Item(0, i).Value = CType(stroka3, String)
                        stroka3 = stroka3 + 1
                        ' Resetting stroka4 makes each heading's sub-rows count from 1 again.
                        stroka4 = 1
                    Else

                        DataGridView500.Item(0, i).Value = (stroka3 - 1) & "." & (stroka4)
                        stroka4 = stroka4 + 1


                    End If
                End If
            Next
            Try
                Dim toast3 As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {
                                   .Height = rng.Next(100, 100)
                                      }
                toast3.Show()
            Catch t3 As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    '=========================================контекстное меню 5000=========================================
    Private Sub DataGridView500_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView500.CellMouseDown
        Try
            ' Selection is cleared on every press, so a press outside columns 1 and 2 leaves
            ' nothing selected and keeps the previously recorded cell.
            DataGridView500.ClearSelection()
            If e.ColumnIndex = 2 Or e.ColumnIndex = 1 Then
                DataGridView500.Item(e.ColumnIndex, e.RowIndex).Selected = True
                ' Kept for ContextMenuStrip100_Click, which runs later, when a menu item is
                ' chosen.
                stroka10 = e.RowIndex
                stroka11 = e.ColumnIndex
                Try

                    ' Cleared on each press so the menu lists only the current row's alternatives;
                    ' for yellow or pink rows it stays empty.
                    ContextMenuStrip100.Items.Clear()
                Catch ex As Exception

                End Try
                ' Rows whose column-1 cell is yellow or pink get no analog list.
                If DataGridView500.Item(1, stroka10).Style.BackColor <> Color.Yellow And DataGridView500.Item(1, stroka10).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Try

                        ' This header item is ignored by the click handler.
                        ContextMenuStrip100.Items.Add("АНАЛОГИ")
                    Catch ex As Exception

                    End Try
                    If stroka11 = 2 Or stroka11 = 1 Then
                        Try

                            For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                ' The row's lookup key is column 2, a space and column 3, falling
                                ' back to column 1 when column 2 is empty; the source key is
                                ' column 1, a space and column 10.
                                If DataGridView500.Item(2, stroka10).Value <> "" Then
                                    If Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(10, i).Value = DataGridView500.Item(2, stroka10).Value + " " + DataGridView500.Item(3, stroka10).Value Then
                                        If Первоначальная_База.DataGridView2.Item(14, i).Value <> Nothing Then
                                            ' Column 14 holds the alternatives separated by '^',
                                            ' and each piece becomes one menu item. The click
                                            ' handler finds the piece again by the same column 1 +
                                            ' space + column 10 key, so a piece only leads to a
                                            ' replacement when it equals a source row's key
                                            ' exactly.
                                            Dim text = Первоначальная_База.DataGridView2.Item(14, i).Value.ToString()
                                            Dim words As String() = text.Split(New Char() {"^"c})
                                            For j As Integer = 0 To words.Length - 1
                                                ContextMenuStrip100.Items.Add(words(j))
                                            Next
                                        End If
                                        ' Only the first matching source row feeds the menu.
                                        Exit For
                                    End If
                                Else
                                    If Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(10, i).Value = DataGridView500.Item(1, stroka10).Value + " " + DataGridView500.Item(3, stroka10).Value Then
                                        If Первоначальная_База.DataGridView2.Item(14, i).Value <> Nothing Then
                                            Dim text = Первоначальная_База.DataGridView2.Item(14, i).Value.ToString()
                                            Dim words As String() = text.Split(New Char() {"^"c})
                                            For j As Integer = 0 To words.Length - 1
                                                ContextMenuStrip100.Items.Add(words(j))
                                            Next
                                        End If
                                        Exit For
                                    End If
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    End If

                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Replaces the row recorded by the last mouse-down with the chosen alternative, after asking
    ''' for confirmation.
    ''' </summary>
    Private Sub ContextMenuStrip100_Click(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip100.ItemClicked
        Try
            If e.ClickedItem.Text = "АНАЛОГИ" Then
                Exit Sub
            End If
            Dim prompt1 As String = "Заменить на аналог???"
            Dim title1 As String = "Сообщение"
            Dim Style1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel

            ' Only Yes continues; No and Cancel both leave the grid unchanged. TopMostMsg is added
            ' to the style flags.
            Dim Response1 As MsgBoxResult = MsgBox(prompt1, Style1 + MsgBoxStyle.Question + TopMostMsg, title1)


            Dim analog500 As Object = e.ClickedItem.Text

            If Response1 = MsgBoxResult.Yes Then   ' User chose Yes.
                ' Takes the first source row whose column 1, a space and column 10 equal the item
                ' text.
                For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                    If Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(10, i).Value = analog500 And analog500 <> "АНАЛОГИ" Then

                        ' When the source has a column-2 value, it goes to column 1 and the source
                        ' column 1 goes to column 2. Otherwise column 1 gets the source column 1
                        ' and column 2 is cleared. This matches the key choice in CellMouseDown,
                        ' so the replaced row is looked up by its new column 2 next time.
                        If Первоначальная_База.DataGridView2.Item(2, i).Value <> "" Then

                            DataGridView500.Item(1, stroka10).Value = Первоначальная_База.DataGridView2.Item(2, i).Value
                            DataGridView500.Item(2, stroka10).Value = Первоначальная_База.DataGridView2.Item(1, i).Value
                        Else

                            DataGridView500.Item(1, stroka10).Value = Первоначальная_База.DataGridView2.Item(1, i).Value
                            DataGridView500.Item(2, stroka10).Value = ""
                        End If
                        DataGridView500.Item(3, stroka10).Value = Первоначальная_База.DataGridView2.Item(10, i).Value
                        Try
                            ' Source column 4 divided by 1000 with three decimals, e.g. 1250
                            ' becomes "1.250", with the separator of the current culture. If the
                            ' value isn't numeric, the old column 6 value stays and is trimmed
                            ' below.
                            DataGridView500.Item(6, stroka10).Value = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                        Catch ex As Exception

                        End Try

                        DataGridView500.Item(7, stroka10).Value = Первоначальная_База.DataGridView2.Item(12, i).Value

                        ' Cleared first, then set to the part of source column 21 before the first
                        ' '^' when that column has text.
                        DataGridView500.Item(9, stroka10).Value = ""
                        If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                            If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                Dim text = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString()
                                Dim words As String() = text.Split(New Char() {"^"c})
                                DataGridView500.Item(9, stroka10).Value = words(0)
                            End If
                        End If
                        If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                            If Первоначальная_База.DataGridView2.Item(20, i).Value = "" Then
                                DataGridView500.Item(10, stroka10).Value = ""
                                DataGridView500.Item(11, stroka10).Value = DBNull.Value
                            Else
                                DataGridView500.Item(10, stroka10).Value = Первоначальная_База.DataGridView2.Item(20, i).Value
                                ' A non-empty source column 20 puts its text in column 10 and the
                                ' бомба image in column 11; otherwise both are cleared.
                                DataGridView500.Item(11, stroka10).Value = My.Resources.бомба
                            End If
                        Else
                            DataGridView500.Item(10, stroka10).Value = ""
                            DataGridView500.Item(11, stroka10).Value = DBNull.Value
                        End If


                        '=======проверка на наличие бомб!!============
                        Try
                            ' Column 11 is shown only while at least one row has text in column
                            ' 10, rechecked over all rows after this change.
                            DataGridView500.Columns(11).Visible = False
                            For b As Integer = 0 To DataGridView500.Rows.Count - 1

                                If DataGridView500.Item(10, b).Value <> "" And DataGridView500.Item(10, b).Value <> Nothing Then
                                    DataGridView500.Columns(11).Visible = True
                                    Exit For
                                End If

                            Next
                        Catch ex As Exception

                        End Try
                        '===============удаление лишнего от веса==========================
                        Try
                            ' Trims trailing zeros and then a trailing separator from the weight:
                            ' "1.250" becomes "1.25" and "2.000" becomes "2". Values without ','
                            ' or '.' are left alone.
                            Dim str As String = DataGridView500.Item(6, stroka10).Value
                            If str <> Nothing Or str <> "" Then
                                If str.Contains(",") Or str.Contains(".") Then

                                    For l As Integer = str.Length - 1 To 0 Step -1
                                        If (str.Chars(l) = "0") Then
                                            str = str.Substring(0, str.Length - 1)
                                            ' Setting l to the new length lets Next step it down
                                            ' to the new last index, so the next character checked
                                            ' is the one before the removed zero.
                                            l = str.Length
                                        Else
                                            If str.Chars(l) = "," Or str.Chars(l) = "." Then
                                                str = str.Substring(0, str.Length - 1)
                                            End If
                                            Exit For
                                        End If

                                    Next
                                    DataGridView500.Item(6, stroka10).Value = str
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        ' Stops after the first matching source row.
                        Exit For
                    End If
                Next
                MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + Microsoft.VisualBasic.MsgBoxStyle.SystemModal, "Сообщение")
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Delete clears, and Ctrl+V fills, every selected cell except those in columns 8, 11 and 12.
    ''' </summary>
    Private Sub DataGridView500_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView500.KeyDown
        Try

            If e.KeyCode = Keys.Delete Then
                For i As Integer = 0 To DataGridView500.SelectedCells.Count - 1

                    If DataGridView500.SelectedCells.Item(i).ColumnIndex <> 12 And DataGridView500.SelectedCells.Item(i).ColumnIndex <> 8 And DataGridView500.SelectedCells.Item(i).ColumnIndex <> 11 Then
                        DataGridView500.SelectedCells.Item(i).Value = ""
                    End If
                Next
            End If
            If e.KeyCode = Keys.V And e.Control Then
                For i As Integer = 0 To DataGridView500.SelectedCells.Count - 1
                    If DataGridView500.SelectedCells.Item(i).ColumnIndex <> 12 And DataGridView500.SelectedCells.Item(i).ColumnIndex <> 8 And DataGridView500.SelectedCells.Item(i).ColumnIndex <> 11 Then
                        ' The whole clipboard text goes into each selected cell as it is, without
                        ' splitting on tabs or lines. Each assignment raises CellValueChanged,
                        ' which recomputes column 5 when the current cell is past column 11.
                        DataGridView500.SelectedCells.Item(i).Value = Clipboard.GetText()
                    End If

                Next
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Applies only to columns after 11, and only when the grid has rows beyond the multiplier row.
    ''' The handler stays attached to the reused editing control between edits, so CellEditing500
    ''' checks the column again.
    ''' </summary>
    Public Sub EditStart5000(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView500.EditingControlShowing
        Try
            ' The grid must have rows past row 0, and only columns after 11 get the filter.
            If DataGridView500.RowCount > 1 Then
                If DataGridView500.CurrentCell.ColumnIndex > 11 Then
                    ' Removing before adding keeps a single subscription. The grid hands back the
                    ' same editing control for later edits, and each edit start would otherwise
                    ' attach another copy of the handler.
                    RemoveHandler DataGridView500.EditingControl.TextChanged, AddressOf Me.CellEditing500
                    AddHandler DataGridView500.EditingControl.TextChanged, AddressOf Me.CellEditing500
                End If
            End If

        Catch er As Exception
        End Try
    End Sub

    Public Sub CellEditing500(ByVal sender As Object, ByVal e As EventArgs)

        Try
            If DataGridView500.CurrentCell.ColumnIndex > 11 Then
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                ' Anything except digits and a comma counts as invalid, so a dot is removed too:
                ' typing "1.5" leaves "15".
                Dim pattern As String = "[^0-9,]"

                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, pattern) Then
                    Dim index1 As Integer = tb.SelectionStart
                    ' Counts the invalid characters before the caret. For "12a,5" with the caret
                    ' after "a" (index 3) the count is 1, so the cleaned "12,5" gets the caret at
                    ' 2.
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(tb.Text.Substring(0, index1), pattern).Count
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, pattern, "")
                    ' Moves the caret back by the number of characters removed before it. Setting
                    ' Text raises TextChanged again, but the cleaned text no longer matches, so
                    ' the second pass does nothing.
                    tb.SelectionStart = index1 - removed
                    ' Half the form's size, used as the tooltip position relative to the form; the
                    ' tooltip stays for 3000 ms.
                    Dim y As Integer = Me.Height / 2
                    Dim x As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число через запятую!!!", Me, x, y, 3000)
                End If
            End If
        Catch es As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Recomputes the total in column 5 of the changed cell's row, skipping yellow rows, while the
    ''' current cell is in the quantity columns (a typed, deleted or pasted value).
    ''' </summary>
    Private Sub DataGridView500_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView500.CellValueChanged
        Try
            ' Rows with a yellow column-1 cell keep column 5 as it is.
            If DataGridView500.Item(1, e.RowIndex).Style.BackColor <> Color.Yellow Then
                ' Both the changed cell and the current cell must be past column 11, so values set
                ' by code in other columns don't trigger the sum.
                If DataGridView500.CurrentCell.ColumnIndex > 11 And e.ColumnIndex > 11 Then
                    Dim dd As Double = 0
                    ' Column 12 is left out of the sum even though an edit there triggers it. Each
                    ' column from 13 multiplies its value by row 0 of the same column. Under a
                    ' comma-decimal culture, values 2 and 3 with row 0 holding 1,5 and 2 give
                    ' 2*1,5 + 3*2 = 9.
                    For n As Integer = 13 To DataGridView500.ColumnCount - 1
                        ' Empty cells are skipped; a non-numeric value throws and leaves column 5
                        ' as it was.
                        If DataGridView500.Item(n, e.RowIndex).Value <> "" Then
                            dd += CDbl(DataGridView500.Item(n, e.RowIndex).Value) * CDbl(DataGridView500(n, 0).Value)
                        End If
                    Next
                    ' Stored as text in the current culture's format, so a total of 9 is written
                    ' as "9".
                    DataGridView500.Item(5, e.RowIndex).Value = CStr(dd)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class

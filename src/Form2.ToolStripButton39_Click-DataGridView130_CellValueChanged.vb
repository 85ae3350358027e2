' Builds a cost table on the Стоимость form from the calculated specification, and filters and
' totals numeric input in DataGridView130. The cost button reads either DataGridView130 or
' DataGridView13, depending on VidSPEC. It merges rows by name and brand, then prices them from
' Первоначальная_База.DataGridView2 and appends a coloured ИТОГО row. EditStart130 attaches
' CellEditing130 to the grid's text editor, so that cells past column 11 accept only digits and
' commas. DataGridView130_CellValueChanged then adds up columns 13 onward into column 5, which is
' the quantity the cost button later reads.
Imports System.Data.OleDb
Imports Microsoft
Imports System.Windows
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Console
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Threading.Thread
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills Стоимость.DataGridView1 in four stages: merge, price, total, show. The grid is hidden
    ''' while it is filled, and this form is disabled once the table is shown.
    ''' </summary>
    Private Sub ToolStripButton39_Click(sender As Object, e As EventArgs) Handles ToolStripButton39.Click
        ' VidSPEC 3 reads DataGridView130. Every other value goes to the branch that reads
        ' DataGridView13, which then accepts only VidSPEC 1.
        If VidSPEC = 3 Then
            Try
                ' An empty source grid means nothing has been calculated yet, so the cost form is
                ' never opened.
                If DataGridView130.Rows.Count = 0 Then
                    MsgBox("Выполните расчет спецификации!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                Стоимость.Show()
                Стоимость.DataGridView1.RowCount = 0
                Стоимость.DataGridView1.Visible = False
                ' Rows with the same name (column 2) and brand (column 3) are merged by adding
                ' their column 5 quantities. For example, two "ВК" rows for one item with
                ' quantities 2 and 3 give one cost row with quantity 5.
                For i As Integer = 0 To DataGridView130.RowCount - 1
                    ' Only fittings whose brand in column 3 is "НИЛЕД" or "ВК" are costed. All
                    ' other rows are left out of the table and the totals.
                    If DataGridView130(3, i).Value = "НИЛЕД" Or DataGridView130(3, i).Value = "ВК" Then
                        ' sd turns to 1 when an existing cost row absorbed the quantity, so no new
                        ' row is appended.
                        Dim sd As Integer = 0
                        For j As Integer = 0 To Стоимость.DataGridView1.RowCount - 1
                            ' Cost-table column 1 holds the name and column 2 the brand, so both
                            ' must match before quantities are merged.
                            If DataGridView130(3, i).Value = Стоимость.DataGridView1(2, j).Value And DataGridView130(2, i).Value = Стоимость.DataGridView1(1, j).Value Then
                                Стоимость.DataGridView1(3, j).Value = CStr(CDbl(Стоимость.DataGridView1(3, j).Value) + CDbl(DataGridView130(5, i).Value))
                                sd = 1
                                Exit For
                            End If
                        Next
                        ' Column 0 takes the row count right after Rows.Add, which numbers the
                        ' rows 1, 2, 3 in the order they first appear.
                        If sd = 0 Then
                            Стоимость.DataGridView1.Rows.Add()
                            Стоимость.DataGridView1(0, Стоимость.DataGridView1.RowCount - 1).Value = CStr(Стоимость.DataGridView1.RowCount)
                            Стоимость.DataGridView1(1, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView130(2, i).Value
                            Стоимость.DataGridView1(2, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView130(3, i).Value
                            Стоимость.DataGridView1(3, Стоимость.DataGridView1.RowCount - 1).Value = CStr(CDbl(DataGridView130(5, i).Value))
                        End If

                    End If
                Next


                ' Unit prices come from the base grid: column 1 is the name and column 10 the
                ' brand. Columns 8 and 9 are parallel "^"-separated lists of property names and
                ' values. If any lookup throws, the remaining rows are left unpriced and a
                ' message is shown.
                Try
                    ' Each cost row scans the whole base grid, so the work grows with the number
                    ' of cost rows times the number of base rows.
                    For oo = 0 To Стоимость.DataGridView1.RowCount - 1
                        For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                            If Первоначальная_База.DataGridView2(1, i).Value = Стоимость.DataGridView1(1, oo).Value And Первоначальная_База.DataGridView2(10, i).Value = Стоимость.DataGridView1(2, oo).Value Then
                                ' Splitting both lists on "^" pairs each property name with the
                                ' value at the same index.
                                Dim pp = Convert.ToString(Первоначальная_База.DataGridView2(8, i).Value).Split("^")
                                Dim sss = Convert.ToString(Первоначальная_База.DataGridView2(9, i).Value).Split("^")
                                For ii = 0 To pp.Length - 1
                                    ' The index check covers a value list shorter than the name
                                    ' list. The decimal point is replaced with a comma before
                                    ' CDbl, which parses using the current culture. Column 5 is
                                    ' the price times 1.2, so "150.5" gives 150,5 and "180.60".
                                    If pp(ii) = "Стоимость, руб." AndAlso ii < sss.Length AndAlso sss(ii) <> "" Then
                                        Стоимость.DataGridView1(4, oo).Value = sss(ii).Replace(".", ",")
                                        Стоимость.DataGridView1(5, oo).Value = Format(CDbl(Стоимость.DataGridView1(4, oo).Value) * 1.2, "0.00")
                                        Exit For
                                    End If
                                Next


                                ' The scan stops at the first base row matching name and brand,
                                ' even if that row had no usable price.
                                Exit For

                            End If
                        Next
                    Next
                Catch ex As Exception
                    ' Rows priced before the exception keep their prices. Any row reached later
                    ' keeps empty price cells.
                    MsgBox("Не найдена стоимость некоторых позиций!!!", MsgBoxStyle.Exclamation + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
                ' Any failure while totalling or colouring is swallowed without a message, and the
                ' table is still shown.
                Try
                    Стоимость.DataGridView1.Rows.Add()
                    Стоимость.DataGridView1(1, Стоимость.DataGridView1.RowCount - 1).Value = "ИТОГО"
                    Dim t As Double = 0
                    Dim t1 As Double = 0
                    ' The loop also covers the new ИТОГО row. Its cells are still Nothing, and
                    ' CDbl(Nothing) is 0, so it adds nothing, just like an unpriced row. Each row
                    ' adds price × quantity: price 10 and quantity 5 add 50 to t.
                    For j = 0 To Стоимость.DataGridView1.RowCount - 1
                        t += CDbl(Стоимость.DataGridView1(4, j).Value) * CDbl(Стоимость.DataGridView1(3, j).Value)
                        t1 += CDbl(Стоимость.DataGridView1(5, j).Value) * CDbl(Стоимость.DataGridView1(3, j).Value)
                    Next
                    Стоимость.DataGridView1(4, Стоимость.DataGridView1.RowCount - 1).Value = Format(t, "0.00")
                    Стоимость.DataGridView1(5, Стоимость.DataGridView1.RowCount - 1).Value = Format(t1, "0.00")


                    ' STILLEPRPO 0, 1 and 2 choose green, dark grey or maroon for the ИТОГО row.
                    ' Any other value keeps the default back colour, and the text is white in
                    ' every case.
                    For s = 0 To Стоимость.DataGridView1.ColumnCount - 1
                        If Первоначальная.STILLEPRPO = 0 Then
                            Стоимость.DataGridView1(s, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Green
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            Стоимость.DataGridView1(s, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            Стоимость.DataGridView1(s, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Maroon
                        End If
                        Стоимость.DataGridView1(s, Стоимость.DataGridView1.RowCount - 1).Style.ForeColor = Color.White


                    Next
                Catch ex As Exception

                End Try
                Стоимость.DataGridView1.Visible = True

                Стоимость.DataGridView1.CurrentCell = Nothing
                Стоимость.DataGridView1.ClearSelection()
                ' This form stays disabled after the handler returns, while the Стоимость form
                ' remains open.
                Me.Enabled = False

            Catch ex As Exception
                ' A failure outside the inner Try blocks, such as a non-numeric quantity reaching
                ' CDbl, closes the half-built cost form before the message is shown.
                Try
                    Стоимость.Close()
                    MsgBox("Проверьте количество позиций в спецификации!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Catch

                End Try

            End Try
        Else
            ' This branch repeats the steps above on DataGridView13, after two extra checks.
            Try
                If DataGridView13.Rows.Count = 0 Then
                    MsgBox("Выполните расчет спецификации!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                ' The empty-grid check comes first, so an empty grid shows the calculation message
                ' whatever VidSPEC is.
                If Not VidSPEC = 1 Then
                    MsgBox("Стоимость только для общей стоимости и поопорной №1!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If


                Стоимость.Show()
                Стоимость.DataGridView1.RowCount = 0
                Стоимость.DataGridView1.Visible = False
                ' Same merge rule as for DataGridView130: brand in column 3, name in column 2,
                ' quantity in column 5.
                For i As Integer = 0 To DataGridView13.RowCount - 1
                    If DataGridView13(3, i).Value = "НИЛЕД" Or DataGridView13(3, i).Value = "ВК" Then
                        Dim sd As Integer = 0
                        For j As Integer = 0 To Стоимость.DataGridView1.RowCount - 1
                            If DataGridView13(3, i).Value = Стоимость.DataGridView1(2, j).Value And DataGridView13(2, i).Value = Стоимость.DataGridView1(1, j).Value Then
                                Стоимость.DataGridView1(3, j).Value = CStr(CDbl(Стоимость.DataGridView1(3, j).Value) + CDbl(DataGridView13(5, i).Value))
                                sd = 1
                                Exit For
                            End If
                        Next
                        If sd = 0 Then
                            Стоимость.DataGridView1.Rows.Add()
                            Стоимость.DataGridView1(0, Стоимость.DataGridView1.RowCount - 1).Value = CStr(Стоимость.DataGridView1.RowCount)
                            Стоимость.DataGridView1(1, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView13(2, i).Value
                            Стоимость.DataGridView1(2, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView13(3, i).Value
                            Стоимость.DataGridView1(3, Стоимость.DataGridView1.RowCount - 1).Value = CStr(CDbl(DataGridView13(5, i).Value))
                        End If

                    End If
                Next


                ' Same base-grid lookup and 1.2 factor as in the VidSPEC 3 branch.
                Try
                    For oo = 0 To Стоимость.DataGridView1.RowCount - 1
                        For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                            If Первоначальная_База.DataGridView2(1, i).Value = Стоимость.DataGridView1(1, oo).Value And Первоначальная_База.DataGridView2(10, i).Value = Стоимость.DataGridView1(2, oo).Value Then
                                Dim pp = Convert.ToString(Первоначальная_База.DataGridView2(8, i).Value).Split("^")
                                Dim sss = Convert.ToString(Первоначальная_База.DataGridView2(9, i).Value).Split("^")
                                For ii = 0 To pp.Length - 1
                                    If pp(ii) = "Стоимость, руб." AndAlso ii < sss.Length AndAlso sss(ii) <> "" Then
                                        Стоимость.DataGridView1(4, oo).Value = sss(ii).Replace(".", ",")
                                        Стоимость.DataGridView1(5, oo).Value = Format(CDbl(Стоимость.DataGridView1(4, oo).Value) * 1.2, "0.00")
                                        Exit For
                                    End If
                                Next


                                Exit For

                            End If
                        Next
                    Next
                Catch ex As Exception
                    MsgBox("Не найдена стоимость некоторых позиций!!!", MsgBoxStyle.Exclamation + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
                ' Same totals and colouring as above, with failures swallowed silently.
                Try
                    Стоимость.DataGridView1.Rows.Add()
                    Стоимость.DataGridView1(1, Стоимость.DataGridView1.RowCount - 1).Value = "ИТОГО"
                    Dim t As Double = 0
                    Dim t1 As Double = 0
                    For j = 0 To Стоимость.DataGridView1.RowCount - 1
                        t += CDbl(Стоимость.DataGridView1(4, j).Value) * CDbl(Стоимость.DataGridView1(3, j).Value)
                        t1 += CDbl(Стоимость.DataGridView1(5, j).Value) * CDbl(Стоимость.DataGridView1(3, j).Value)
                    Next
                    Стоимость.DataGridView1(4, Стоимость.DataGridView1.RowCount - 1).Value = Format(t, "0.00")
                    Стоимость.DataGridView1(5, Стоимость.DataGridView1.RowCount - 1).Value = Format(t1, "0.00")


                    For s = 0 To Стоимость.DataGridView1.ColumnCount - 1
                        If Первоначальная.STILLEPRPO = 0 Then
                            Стоимость.DataGridView1(s, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Green
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            Стоимость.DataGridView1(s, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            Стоимость.DataGridView1(s, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Maroon
                        End If
                        Стоимость.DataGridView1(s, Стоимость.DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                    Next
                Catch ex As Exception

                End Try
                Стоимость.DataGridView1.Visible = True

                Стоимость.DataGridView1.CurrentCell = Nothing
                Стоимость.DataGridView1.ClearSelection()
                Me.Enabled = False
            Catch ex As Exception
                Try
                    Стоимость.Close()
                    MsgBox("Проверьте количество позиций в спецификации!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Catch

                End Try

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Runs each time an editing control is shown. It only acts when the grid has more than one row
    ''' and the current column is past 11.
    ''' </summary>
    Public Sub EditStart130(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView130.EditingControlShowing
        Try
            If DataGridView130.RowCount > 1 Then
                If (DataGridView130.CurrentCell.ColumnIndex > 11) Then
                    ' Removing before adding keeps at most one CellEditing130 subscription on the
                    ' editing control, however often editing starts. Once added, the handler stays
                    ' attached while other columns are edited, so CellEditing130 checks the column
                    ' itself.
                    RemoveHandler DataGridView130.EditingControl.TextChanged, AddressOf CellEditing130
                    AddHandler DataGridView130.EditingControl.TextChanged, AddressOf CellEditing130    'теперь, когда начнется редактирование ячейки DataGridView130, это свойство уже будет создано, поэтому можно напрямую обратиться к нему и подключить к нему метод CellEditing130 (обработчик события)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every text change while a cell past column 11 is edited. It strips every character
    ''' that is not a digit or a comma.
    ''' </summary>
    Public Sub CellEditing130(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If (DataGridView130.CurrentCell.ColumnIndex > 11) Then


                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                ' The pattern allows more than one comma, so text like "1,2,3" passes through and
                ' only fails later in CDbl.
                Dim pattern As String = "[^0-9,]"
                If Regex.IsMatch(tb.Text, pattern) Then
                    Dim cursorpos As Integer = tb.SelectionStart
                    ' Only characters before the caret shift it. With "12a3" and the caret at 3,
                    ' one character is removed, the text becomes "123" and the caret moves to 2.
                    Dim removed As Integer = Regex.Matches(tb.Text.Substring(0, cursorpos), pattern).Count
                    tb.Text = Regex.Replace(tb.Text, pattern, "")
                    ' The caret is moved back by the number of characters removed before it.
                    tb.SelectionStart = cursorpos - removed

                    ' Half the form's height and width are passed as y and x to Tt.Show. CInt
                    ' rounds a half to even, so a width of 801 gives 400.
                    Dim qaz As Integer = CInt(Me.Height / 2)
                    Dim wsx As Integer = CInt(Me.Width / 2)

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число через запятую!!!", Me, wsx, qaz, 3000)

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses CurrentCell rather than the event's cell, so it always recalculates the row that has
    ''' focus.
    ''' </summary>
    Private Sub DataGridView130_CellValueChanged(sender As Object, e As EventArgs) Handles DataGridView130.CellValueChanged
        Try
            ' Rows whose column 1 cell has a yellow back colour are never recalculated.
            If Not DataGridView130(1, DataGridView130.CurrentCell.RowIndex).Style.BackColor = Color.Yellow Then

                If DataGridView130.CurrentCell.ColumnIndex > 11 Then

                    Dim s As Double = 0
                    ' The sum starts at column 13, so an edit in column 12 triggers a
                    ' recalculation but its value is not counted.
                    For i = 13 To DataGridView130.ColumnCount - 1
                        ' Comparing with "" skips both empty strings and unset (Nothing) cells, so
                        ' blank columns add 0.
                        If DataGridView130(i, DataGridView130.CurrentCell.RowIndex).Value <> "" Then


                            s += CDbl(DataGridView130(i, DataGridView130.CurrentCell.RowIndex).Value)
                        End If
                    Next
                    ' Cells "2" and "3,5" in columns 13 and 14 give 5.5, written as text into
                    ' column 5. The cost button later adds up column 5 as the quantity.
                    DataGridView130(5, DataGridView130.CurrentCell.RowIndex).Value = CStr(s)

                End If

            End If


        Catch ex As InvalidCastException
            ' A cell whose text CDbl cannot parse lands here. Every other exception is ignored and
            ' leaves column 5 as it was.
            MsgBox("Проверьте количество позиций в спецификации!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        Catch ex As Exception
        End Try
    End Sub
End Class

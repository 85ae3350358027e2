' Event handlers for two grids on the form. Editing columns 1–3 of DataGridView4 rebuilds two
' "^"-joined strings with one slot per grid row. It stores them in svoistva(33) and svoistva(34)
' and in the block attributes, then merges them into the "*"-separated entries of svoistva(12)
' before calling BlockPAM.Update(). The other handlers open the drop-down cells of both grids with
' a single click and commit their value as soon as it changes. They also strip characters other
' than digits and commas from columns 2 and 3 of DataGridView4 as they are typed.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    Private Sub DataGridView4_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellValueChanged

        ' Nothing runs unless koff is 0 and kolBLOK is 1, and the outer Try swallows any exception
        ' raised anywhere in the handler.
        If koff = 0 Then
            Try

                If kolBLOK = 1 Then

                    If e.ColumnIndex = 1 Or e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then

                        ' With late binding, a cell holding Nothing compares equal to "", so a
                        ' blank cell also clears the mark. The value "0" in column 2 or 3 counts
                        ' as incomplete too.
                        If DataGridView4.Item(1, e.RowIndex).Value <> "" And DataGridView4.Item(2, e.RowIndex).Value <> "" And DataGridView4.Item(3, e.RowIndex).Value <> "" And DataGridView4.Item(2, e.RowIndex).Value <> "0" And DataGridView4.Item(3, e.RowIndex).Value <> "0" Then


                            DataGridView4.Item(4, e.RowIndex).Value = "+"
                        Else
                            DataGridView4.Item(4, e.RowIndex).Value = ""
                        End If


                        ' dlinnn only flags whether any row is marked "+".
                        Dim dlinn As String = ""
                        Dim dlinnkabel As String = ""
                        Dim dlinnn As Integer = 0
                        ' Every row contributes one slot to both strings. Example: row 0 is "+"
                        ' with "3-ф.", length 10, name A and cable 5; row 1 is unmarked; row 2 is
                        ' "+" with "1-ф. (ф. №1)", length 7, name B and cable 4. This gives dlinn
                        ' "10 (3ф.);A^^7 (1ф.№1);B" and dlinnkabel "5^^4".
                        For i As Integer = 0 To DataGridView4.RowCount - 1

                            If DataGridView4.Item(4, i).Value = "+" Then
                                dlinnn = 1

                                If i = 0 Then

                                    ' Each slot of dlinn is the column 2 value, a short tag chosen
                                    ' from the column 1 label, ";" and the column 0 value.
                                    If DataGridView4.Item(1, i).Value = "1-ф. (ф. №1)" Then dlinn = DataGridView4.Item(2, i).Value + " (1ф.№1)" + ";" + DataGridView4.Item(0, i).Value
                                    If DataGridView4.Item(1, i).Value = "1-ф. (ф. №2)" Then dlinn = DataGridView4.Item(2, i).Value + " (1ф.№2)" + ";" + DataGridView4.Item(0, i).Value
                                    If DataGridView4.Item(1, i).Value = "1-ф. (ф. №3)" Then dlinn = DataGridView4.Item(2, i).Value + " (1ф.№3)" + ";" + DataGridView4.Item(0, i).Value
                                    If DataGridView4.Item(1, i).Value = "3-ф." Then dlinn = DataGridView4.Item(2, i).Value + " (3ф.)" + ";" + DataGridView4.Item(0, i).Value

                                    dlinnkabel = DataGridView4.Item(3, i).Value
                                Else
                                    If DataGridView4.Item(1, i).Value = "1-ф. (ф. №1)" Then dlinn = dlinn + "^" + DataGridView4.Item(2, i).Value + " (1ф.№1)" + ";" + DataGridView4.Item(0, i).Value
                                    If DataGridView4.Item(1, i).Value = "1-ф. (ф. №2)" Then dlinn = dlinn + "^" + DataGridView4.Item(2, i).Value + " (1ф.№2)" + ";" + DataGridView4.Item(0, i).Value
                                    If DataGridView4.Item(1, i).Value = "1-ф. (ф. №3)" Then dlinn = dlinn + "^" + DataGridView4.Item(2, i).Value + " (1ф.№3)" + ";" + DataGridView4.Item(0, i).Value
                                    If DataGridView4.Item(1, i).Value = "3-ф." Then dlinn = dlinn + "^" + DataGridView4.Item(2, i).Value + " (3ф.)" + ";" + DataGridView4.Item(0, i).Value

                                    dlinnkabel = dlinnkabel + "^" + DataGridView4.Item(3, i).Value
                                End If
                            Else
                                ' An unmarked row 0 leaves its slot empty, because later rows
                                ' start with their own "^" separator.
                                If i = 0 Then
                                Else
                                    dlinn = dlinn + "^"
                                    dlinnkabel = dlinnkabel + "^"
                                End If

                            End If
                        Next
                        ' When no row is marked, both properties become "0" instead of the built
                        ' strings.
                        If dlinnn = 1 Then

                            svoistva(33) = dlinn
                            svoistva(34) = dlinnkabel
                            varAttributesBlPAM(DISTANCE).TextString = svoistva(33)
                            varAttributesBlPAM(12).TextString = svoistva(34)
                        Else
                            svoistva(33) = "0"
                            svoistva(34) = "0"
                            varAttributesBlPAM(DISTANCE).TextString = svoistva(33)
                            varAttributesBlPAM(12).TextString = svoistva(34)
                        End If

                        Try

                            ' CType of "^" to Char() yields a one-character array, so each Split
                            ' cuts on that single separator.
                            Dim uuu As String() = svoistva(12).Split(CType("^", Char()))
                            Dim kkk As String() = dlinn.Split(CType("^", Char()))
                            Dim lll As String() = dlinnkabel.Split(CType("^", Char()))
                            ' Only when svoistva(12) has exactly as many "^" entries as dlinn has
                            ' slots are the entries rewritten; otherwise svoistva(12) stays as it
                            ' was.
                            If uuu.Length = kkk.Length Then

                                For i As Integer = 0 To uuu.Length - 1

                                    ' Each entry needs at least three "*" parts, and its second
                                    ' part must contain ";". If not, an index error reaches the
                                    ' inner Catch. Because svoistva(12) is assigned only after the
                                    ' loop, a single bad entry abandons the whole rewrite.
                                    Dim nomerstr As String() = uuu(i).Split(CType("*", Char()))

                                    Dim chast As String() = nomerstr(1).Split(CType(";", Char()))

                                    ' With this ComboBox9 text, the slot is found by the 1-based
                                    ' number after ";" instead of by position. Example: a second
                                    ' part of "12;3" reads kkk(2) and lll(2).
                                    If ComboBox9.Text = "Ответвительная линия" Then
                                        ' An empty or "0" slot keeps the number as "0;n" and sets
                                        ' the third part to "0".
                                        If kkk(CInt(chast(1)) - 1) = "0" Or kkk(CInt(chast(1)) - 1) = "" Then

                                            nomerstr(1) = "0;" + chast(1)
                                            nomerstr(2) = "0"
                                        Else
                                            nomerstr(1) = kkk(CInt(chast(1)) - 1)
                                            nomerstr(2) = lll(CInt(chast(1)) - 1)
                                        End If
                                    Else
                                        ' In this mode, entry i takes slot i. A cleared slot keeps
                                        ' the number after ";" only when the old second part had
                                        ' exactly two pieces.
                                        If kkk(i) = "0" Or kkk(i) = "" Then
                                            Dim chast1 As String() = nomerstr(1).Split(CType(";", Char()))

                                            If chast1.Length = 2 Then
                                                nomerstr(1) = "0;" + chast1(1)
                                                nomerstr(2) = "0"
                                            Else
                                                nomerstr(1) = "0"
                                                nomerstr(2) = "0"
                                            End If
                                        Else
                                            nomerstr(1) = kkk(i)
                                            nomerstr(2) = lll(i)
                                        End If
                                    End If



                                    ' The entry is put back together with "*" in its original part
                                    ' order, with only parts 1 and 2 replaced.
                                    Dim uuuStr As String = ""
                                    For i1 As Integer = 0 To nomerstr.Length - 1
                                        If i1 = 0 Then
                                            uuuStr = nomerstr(i1)
                                        Else
                                            uuuStr = uuuStr + "*" + nomerstr(i1)
                                        End If
                                    Next

                                    uuu(i) = uuuStr
                                Next


                                Dim uuuStr1 As String = ""
                                For i As Integer = 0 To uuu.Length - 1
                                    If i = 0 Then
                                        uuuStr1 = uuu(i)
                                    Else
                                        uuuStr1 = uuuStr1 + "^" + uuu(i)
                                    End If
                                Next


                                ' The rejoined list goes back to svoistva(12) and to attribute 8,
                                ' in the same entry order.
                                svoistva(12) = uuuStr1
                                varAttributesBlPAM(8).TextString = svoistva(12)
                            End If

                        Catch ex As Exception

                        End Try



                        ' Called only after an edit in columns 1–3, once all attributes above have
                        ' been set.
                        BlockPAM.Update()
                    End If
                Else


                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clicking a column 1 cell makes it current, starts editing and sends F4, so the combo box's
    ''' list drops down on the first click.
    ''' </summary>
    Private Sub DataGridView4_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        Try
            If e.ColumnIndex = 1 Then
                DataGridView4.CurrentCell = DataGridView4.Item(e.ColumnIndex, e.RowIndex)
                If DataGridView4.CurrentCell.IsInEditMode = False Then
                    DataGridView4.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the current cell ends the edit as soon as a column 1 value becomes dirty. This
    ''' commits the choice, so CellValueChanged runs without the user leaving the cell.
    ''' </summary>
    Private Sub DataGridView4_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView4.CurrentCellDirtyStateChanged
        Try
            If DataGridView4.CurrentCell.ColumnIndex = 1 Then
                DataGridView4.ClearSelection()
                DataGridView4.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub EditStart11(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing
        Try
            If DataGridView4.CurrentCell.ColumnIndex = 2 Or DataGridView4.CurrentCell.ColumnIndex = 3 Then
                ' The grid reuses its editing control. Removing before adding keeps CellEditing11
                ' attached only once, however many times editing starts.
                RemoveHandler DataGridView4.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing11)
                AddHandler DataGridView4.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing11)
            End If
        Catch ex As Exception
        End Try
    End Sub


    Public Sub CellEditing11(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The column is checked again because the handler stays attached when the same control
            ' later edits another column.
            If DataGridView4.CurrentCell.ColumnIndex = 2 Or DataGridView4.CurrentCell.ColumnIndex = 3 Then
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)

                Dim strPattern As String = "[^0-9,]"


                If Regex.IsMatch(tb.Text, strPattern) Then

                    Dim i As Integer = tb.SelectionStart
                    ' This counts the characters being removed that lie before the caret. Example:
                    ' for "1a2b" with the caret at 3, "1a2" holds one match, so the caret ends at
                    ' 2 in "12".
                    Dim removed As Integer = Regex.Matches(tb.Text.Substring(0, i), strPattern).Count
                    ' Setting Text raises TextChanged again and re-enters this method, but the
                    ' cleaned text no longer matches, so that pass does nothing.
                    tb.Text = Regex.Replace(tb.Text, strPattern, "")

                    ' The caret moves back by the number of characters removed before it.
                    tb.SelectionStart = i - removed

                    ' "/" gives a Double that is rounded back to Integer, placing the tooltip near
                    ' the middle of the form.
                    Dim halfHeight As Integer = Me.Height / 2
                    Dim halfWidth As Integer = Me.Width / 2

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed


                    ' The warning stays visible for 3000 ms.
                    Tt.Show("Введите число!!!", Me, halfWidth, halfHeight, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This is the same single-click drop-down behaviour as for DataGridView4, applied here to
    ''' column 0.
    ''' </summary>
    Private Sub DataGridView3_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        Try
            If e.ColumnIndex = 0 Then
                DataGridView3.CurrentCell = DataGridView3.Item(e.ColumnIndex, e.RowIndex)
                If DataGridView3.CurrentCell.IsInEditMode = False Then
                    DataGridView3.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ending the edit commits a changed column 0 value of DataGridView3 at once, in the same way
    ''' as for DataGridView4.
    ''' </summary>
    Private Sub DataGridView3_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView3.CurrentCellDirtyStateChanged
        Try
            If DataGridView3.CurrentCell.ColumnIndex = 0 Then
                DataGridView3.ClearSelection()
                DataGridView3.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

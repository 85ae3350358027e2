' Keeps the detail grid DataGridView4 in step with the DataGridView2 row at index stroka. Edits,
' pastes, deletions and row removals in DataGridView4 are written back as "*"-, "^"- and
' "#"-delimited strings in columns 5, 6 and 7 of that row. When the first cell changes, its value
' sets Form1.marcaOPOR. Names in the other rows and in column 6 whose base-grid column 22 does not
' list that value are then swapped for alternatives that do. The shared flag pred is set to 1
' while the code writes cells itself, so the nested CellValueChanged events skip their work. Each
' handled change also resets the PRAZDEL/PSORT state and empties and hides DataGridView5,
' DataGridView500 and DataGridView330.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Newtonsoft.Json
Imports vb = Microsoft.VisualBasic
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Data.SqlServerCe

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the DataGridView2 row whose columns 5, 6, 7 and 9 these handlers read and rewrite.
    ''' Every handler indexes with it directly, so it must point at an existing row, or the write
    ''' throws and the surrounding Try swallows it silently.
    ''' </summary>
    Public stroka As Integer

    Private Sub DataGridView4_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellValueChanged

        ' pred is 0 only for user-driven changes. The code below sets it to 1 before writing
        ' DataGridView4 cells itself, so the events those writes raise fall through this check
        ' instead of re-entering the handler.
        If pred = 0 Then
            Try
                ' Column 3 values are joined top to bottom with "*" and stored whole in
                ' DataGridView2 column 7. Empty cells keep their slot, so positions stay aligned
                ' with rows; e.g. "a", "", "c" give "a**c".
                If e.ColumnIndex = 3 Then
                    Dim k As String = ""
                    For i = 0 To DataGridView4.Rows.Count - 1
                        If i = 0 Then
                            k = DataGridView4(3, i).Value
                        Else
                            k += "*" + DataGridView4(3, i).Value
                        End If
                    Next
                    DataGridView2(7, stroka).Value = k
                Else
                    ' Set before any programmatic cell write below and cleared again after column
                    ' 5 is rebuilt. The inner blocks catch their own exceptions, so that reset is
                    ' still reached.
                    pred = 1
                    ' Only a change to the first row's first cell re-selects the reference value
                    ' and revalidates the other rows and column 6.
                    If e.RowIndex = 0 And e.ColumnIndex = 0 Then
                        Try
                            Dim rr As Integer
                            ' The upper bound Count - 2 skips the base grid's last row. Each row
                            ' is matched as "column 1 + space + column 11" against the displayed
                            ' text, and the first hit stores column 1 alone in Form1.marcaOPOR.
                            ' With no hit, marcaOPOR keeps whatever value it had before.
                            For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 - 1
                                If Первоначальная_База.DataGridView4(1, i).Value + " " + Первоначальная_База.DataGridView4(11, i).Value = DataGridView4(0, 0).Value Then
                                    Form1.marcaOPOR = Первоначальная_База.DataGridView4(1, i).Value
                                    Exit For
                                End If
                            Next
                            rr = 0
                            Try
                                ' From row 1 on, each row's name is looked up in the base
                                ' DataGridView2 as "column 1 + space + column 10". Column 22 of
                                ' that row holds a "^"-separated list that is checked for
                                ' marcaOPOR as an exact element.
                                For i = 1 To DataGridView4.RowCount - 1
                                    Dim kkr As String = DataGridView4(0, i).Value
                                    For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                        If Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(10, k).Value = kkr Then
                                            ' A DBNull or empty column 22 counts as unrestricted,
                                            ' so the row keeps its current name.
                                            If Первоначальная_База.DataGridView2(22, k).Value IsNot DBNull.Value Then
                                                If Первоначальная_База.DataGridView2(22, k).Value <> "" Then
                                                    Dim rej As Integer = 0
                                                    Dim razbor() As String = Первоначальная_База.DataGridView2(22, k).Value.ToString.Split("^")
                                                    For j = 0 To razbor.Length - 1
                                                        If razbor(j) = Form1.marcaOPOR Then
                                                            rej = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' rej = 0 means the current name's list lacks
                                                    ' marcaOPOR. The combo cell's items are then tried
                                                    ' in their list order, and the first one whose base
                                                    ' row lists marcaOPOR exactly is taken.
                                                    If rej = 0 Then
                                                        Try
                                                            Dim cmbObj As DataGridViewComboBoxCell = CType(DataGridView4(0, i), DataGridViewComboBoxCell)
                                                            For tti = 0 To cmbObj.Items.Count - 1
                                                                For u = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                                    If Первоначальная_База.DataGridView2(1, u).Value + " " + Первоначальная_База.DataGridView2(10, u).Value = cmbObj.Items.Item(tti).ToString Then
                                                                        If Первоначальная_База.DataGridView2(22, u).Value IsNot DBNull.Value Then
                                                                            ' Contains is only a prefilter; the split loop below
                                                                            ' demands an exact element. For example, list "AB^C"
                                                                            ' with marcaOPOR "A" passes Contains but is
                                                                            ' rejected.
                                                                            If Первоначальная_База.DataGridView2(22, u).Value.ToString.Contains(Form1.marcaOPOR) Then
                                                                                Dim razborTek() As String = Первоначальная_База.DataGridView2(22, u).Value.ToString.Split("^")
                                                                                For j = 0 To razborTek.Length - 1
                                                                                    If Form1.marcaOPOR = razborTek(j) Then
                                                                                        DataGridView4(0, i).Value = cmbObj.Items.Item(tti).ToString
                                                                                        rr = 1
                                                                                        ' Writing the cell raises CellValueChanged, which is
                                                                                        ' ignored because pred is 1. The jump lands on the
                                                                                        ' outer row loop's Next, so no further items are
                                                                                        ' tried for this row.
                                                                                        GoTo bsd
                                                                                    End If
                                                                                Next
                                                                            End If
                                                                        End If
                                                                        ' Only the first base row whose name equals the item
                                                                        ' is consulted; a later row with the same name is
                                                                        ' never checked.
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            Next
                                                        Catch ex As Exception

                                                        End Try

                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next

bsd:
                                Next
                            Catch ex As Exception

                            End Try

                            ' peli becomes 1 at the first replacement in column 6 and is never
                            ' reset. Every later level is therefore rejoined too, which is
                            ' harmless because rejoining unchanged parts with the same separator
                            ' reproduces them exactly.
                            Dim peli As Integer = 0
                            Try
                                DataGridView40.Rows.Clear()
                                ' Column 6 is nested three levels deep: "#" splits groups, "^"
                                ' splits entries within a group, and "*" splits fields within an
                                ' entry. The names checked sit at field positions i*3+2, that is
                                ' 2, 5, 8 and so on.
                                Dim razm() As String = DataGridView2.Rows.Item(stroka).Cells(6).Value.ToString.Split("#")
                                For y = 0 To razm.Length - 1
                                    Dim rase() As String = razm(y).Split("^")
                                    For yy = 0 To rase.Length - 1
                                        Dim ratm() As String = rase(yy).Split("*")
                                        ' The loop bound is derived from the field count. For
                                        ' example, an entry of 8 fields gives a bound of (8 - 2) /
                                        ' 3 - 1 = 1, so i runs 0 and 1 and the names at positions
                                        ' 2 and 5 are checked.
                                        For i = 0 To (ratm.Length - 2) / 3 - 1
                                            Dim razn As String = ratm(i * 3 + 2)
                                            For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                ' The same "column 1 + space + column 10" match and
                                                ' exact column 22 test as for the grid rows are
                                                ' applied to each name found inside column 6.
                                                If Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(10, k).Value = razn Then
                                                    If Первоначальная_База.DataGridView2(22, k).Value IsNot DBNull.Value Then
                                                        If Первоначальная_База.DataGridView2(22, k).Value <> "" Then
                                                            Dim rej As Integer = 0
                                                            Dim razbor() As String = Первоначальная_База.DataGridView2(22, k).Value.ToString.Split("^")
                                                            For j = 0 To razbor.Length - 1
                                                                If razbor(j) = Form1.marcaOPOR Then
                                                                    rej = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If rej = 0 Then
                                                                Try
                                                                    ' Column 14 of the base row holds "^"-separated
                                                                    ' alternative names. When it is empty, the
                                                                    ' incompatible name stays as it is.
                                                                    If Первоначальная_База.DataGridView2(14, k).Value <> "" And Первоначальная_База.DataGridView2(14, k).Value <> Nothing Then
                                                                        Dim razbor21() As String = Первоначальная_База.DataGridView2(14, k).Value.ToString.Split("^")
                                                                        For j = 0 To razbor21.Length - 1
                                                                            For u = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                                                If Первоначальная_База.DataGridView2(1, u).Value + " " + Первоначальная_База.DataGridView2(10, u).Value = razbor21(j) Then
                                                                                    If Первоначальная_База.DataGridView2(22, u).Value IsNot DBNull.Value Then
                                                                                        If Первоначальная_База.DataGridView2(22, u).Value.ToString.Contains(Form1.marcaOPOR) Then
                                                                                            Dim razbor11() As String = Первоначальная_База.DataGridView2(22, u).Value.ToString.Split("^")
                                                                                            For ou = 0 To razbor11.Length - 1
                                                                                                If Form1.marcaOPOR = razbor11(ou) Then
                                                                                                    ' The first alternative, in column 14 order, whose
                                                                                                    ' own base row lists marcaOPOR exactly replaces the
                                                                                                    ' name in place. vru then moves on to the next
                                                                                                    ' triple.
                                                                                                    ratm(i * 3 + 2) = razbor21(j)
                                                                                                    peli = 1
                                                                                                    GoTo vru

                                                                                                End If
                                                                                            Next
                                                                                        End If
                                                                                    End If
                                                                                    Exit For
                                                                                End If
                                                                            Next
                                                                        Next
                                                                    End If
                                                                Catch ex As Exception

                                                                End Try

                                                            End If
                                                        End If
                                                    End If
                                                    ' Only the first base row matching the name is used,
                                                    ' compatible or not.
                                                    Exit For
                                                End If
                                            Next
vru:
                                        Next
                                        ' The three rebuild steps undo the splits innermost first,
                                        ' using the same separators. For example, entry "x*y*old"
                                        ' with "old" replaced by "new" becomes "x*y*new", then is
                                        ' rejoined into its group and its column-6 string.
                                        If peli = 1 Then
                                            Dim vrem As String = ""
                                            For i = 0 To ratm.Length - 1
                                                If i = 0 Then
                                                    vrem = ratm(i)
                                                Else
                                                    vrem += "*" + ratm(i)
                                                End If
                                            Next
                                            rase(yy) = vrem
                                        End If

                                    Next
                                    If peli = 1 Then
                                        Dim vrem As String = ""
                                        For i = 0 To rase.Length - 1
                                            If i = 0 Then
                                                vrem = rase(i)
                                            Else
                                                vrem += "^" + rase(i)
                                            End If
                                        Next
                                        razm(y) = vrem
                                    End If
                                Next
                                If peli = 1 Then
                                    Dim vrem As String = ""
                                    For i = 0 To razm.Length - 1
                                        If i = 0 Then
                                            vrem = razm(i)
                                        Else
                                            vrem += "#" + razm(i)
                                        End If
                                    Next
                                    DataGridView2.Rows.Item(stroka).Cells(6).Value = vrem
                                End If
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try

                    End If
                    ' Column 5 of the DataGridView2 row is rebuilt from all DataGridView4 rows as
                    ' one flat "*"-joined list of (name, column 1, column 2) triples, with no
                    ' trailing separator.
                    Try
                        Dim vrem As String = ""
                        For i = 0 To DataGridView4.Rows.Count - 1
                            If i = 0 Then
                                ' For row 0 the name is not written as displayed. Column 9 holds
                                ' "^"-separated options with "*" inside, shown with spaces, so the
                                ' option whose spaced form matches is written in its "*" form. For
                                ' example, column 9 "A*B^C*D", row 0 "C D", "2", "x" and row 1
                                ' "E", "3", "y" give "C*D*2*x*E*3*y". If no option matches, row 0
                                ' contributes nothing.
                                Dim razm() As String = DataGridView2(9, stroka).Value.ToString.Split("^")
                                For ik = 0 To razm.Length - 1
                                    If razm(ik).Replace("*", " ") = DataGridView4(0, i).Value Then
                                        If i = DataGridView4.Rows.Count - 1 Then
                                            vrem += razm(ik) + "*" + DataGridView4(1, i).Value + "*" + DataGridView4(2, i).Value
                                        Else
                                            vrem += razm(ik) + "*" + DataGridView4(1, i).Value + "*" + DataGridView4(2, i).Value + "*"
                                        End If
                                        Exit For
                                    End If
                                Next
                            Else
                                If i = DataGridView4.Rows.Count - 1 Then
                                    vrem += DataGridView4(0, i).Value + "*" + DataGridView4(1, i).Value + "*" + DataGridView4(2, i).Value
                                Else
                                    vrem += DataGridView4(0, i).Value + "*" + DataGridView4(1, i).Value + "*" + DataGridView4(2, i).Value + "*"
                                End If
                            End If
                        Next
                        DataGridView2(5, stroka).Value = vrem
                    Catch ex As Exception

                    End Try

                    pred = 0
                End If
                ' Results computed from the old values are discarded here. The PRAZDEL strings are
                ' emptied and the PSORT flags reset to "0". Each result grid is cleared and hidden
                ' only if it has rows.
                Try
                    PRAZDEL = ""
                    PRAZDELV = ""
                    PRAZDELgot = ""
                    PRAZDELVgot = ""
                    PSORT2 = "0"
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

        End If

    End Sub

    ''' <summary>
    ''' Wired to CellClick, so it runs for a click anywhere in a cell, not just on its content.
    ''' Columns 4, 5 and 0 each act as a button.
    ''' </summary>
    Private Sub DataGridView4_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        Try
            If e.ColumnIndex = 4 Then
                ' CellClick has already moved the current cell to the clicked row, so this passes
                ' the clicked row's name.
                Form1.INFOKATALOG(DataGridView4(0, DataGridView4.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception

        End Try
        Try
            If e.ColumnIndex = 5 Then

                ' Row 0 holds the reference value and cannot be removed, so a column 5 click there
                ' does nothing.
                If e.RowIndex = 0 Then
                Else
                    Try
                        PRAZDEL = ""
                        PRAZDELV = ""
                        PRAZDELgot = ""
                        PRAZDELVgot = ""
                        PSORT2 = "0"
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
                    ' Suppresses CellValueChanged while the row is removed. Columns 5 and 7 are
                    ' then rebuilt here with the same rules as the value-changed handler, but
                    ' column 6 is not rechecked.
                    pred = 1
                    DataGridView4.Rows.RemoveAt(e.RowIndex)
                    Dim vrem As String = ""
                    For i = 0 To DataGridView4.Rows.Count - 1
                        If i = 0 Then
                            Dim razm() As String = DataGridView2(9, stroka).Value.ToString.Split("^")
                            For ik = 0 To razm.Length - 1
                                If razm(ik).Replace("*", " ") = DataGridView4(0, i).Value Then
                                    If i = DataGridView4.Rows.Count - 1 Then
                                        vrem += razm(ik) + "*" + DataGridView4(1, i).Value + "*" + DataGridView4(2, i).Value
                                    Else
                                        vrem += razm(ik) + "*" + DataGridView4(1, i).Value + "*" + DataGridView4(2, i).Value + "*"
                                    End If
                                    Exit For
                                End If
                            Next
                        Else
                            If i = DataGridView4.Rows.Count - 1 Then
                                vrem += DataGridView4(0, i).Value + "*" + DataGridView4(1, i).Value + "*" + DataGridView4(2, i).Value
                            Else
                                vrem += DataGridView4(0, i).Value + "*" + DataGridView4(1, i).Value + "*" + DataGridView4(2, i).Value + "*"
                            End If
                        End If
                    Next
                    DataGridView2(5, stroka).Value = vrem
                    Dim vrem1 As String = ""
                    For i = 0 To DataGridView4.Rows.Count - 1
                        If i = 0 Then
                            vrem1 = DataGridView4(3, i).Value
                        Else
                            vrem1 += "*" + DataGridView4(3, i).Value
                        End If
                    Next
                    DataGridView2(7, stroka).Value = vrem1

                    Dim Error_msg As String = "Команда выполнена успешно!!!"
                    Try
                        ' Random.Next returns minValue when both bounds are equal, so these calls
                        ' always yield 2000 and 100. The message is Russian for "Command executed
                        ' successfully!!!".
                        Dim separateToast As ToastForm = New ToastForm(rng.Next(2000, 2000), Error_msg)
                        separateToast.Height = rng.Next(100, 100)
                        separateToast.Show()
                    Catch ex As Exception

                    End Try
                End If

            End If
        Catch ex As Exception

        End Try

        Try
            If e.ColumnIndex = 0 Then

                ' A column 0 click makes that cell current, starts editing and sends F4, which
                ' opens the combo drop-down at once, so a single click shows the choices.
                DataGridView4.CurrentCell = DataGridView4(e.ColumnIndex, e.RowIndex)
                If DataGridView4.CurrentCell.IsInEditMode = False Then
                    DataGridView4.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception

        End Try
        ' Cleared after every click, including a row removal, so the next user edit is handled
        ' again.
        pred = 0
    End Sub

    ''' <summary>
    ''' Once a column 0 combo selection dirties the cell, clearing the current cell ends the edit.
    ''' The chosen value is thus committed, and CellValueChanged runs immediately instead of when
    ''' the user leaves the cell.
    ''' </summary>
    Private Sub DataGridView4_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView4.CurrentCellDirtyStateChanged
        Try
            If DataGridView4.CurrentCell.ColumnIndex = 0 Then
                DataGridView4.ClearSelection()
                DataGridView4.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView4_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView4.KeyDown
        Try
            ' Delete affects only selected column 3 cells. Each write raises CellValueChanged,
            ' which rejoins column 3 into DataGridView2 column 7 whenever pred is 0.
            If e.KeyCode = Keys.Delete Then
                For i = 0 To DataGridView4.SelectedCells.Count - 1
                    If DataGridView4.SelectedCells.Item(i).ColumnIndex = 3 Then
                        DataGridView4.SelectedCells.Item(i).Value = ""
                        Try
                            PRAZDEL = ""
                            PRAZDELV = ""
                            PRAZDELgot = ""
                            PRAZDELVgot = ""
                            PSORT2 = "0"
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
                    End If

                Next
            End If
            ' Ctrl+V writes the whole clipboard text, unsplit, into every selected column 3 cell,
            ' so all of them get the same value.
            If e.KeyCode = Keys.V And e.Control Then
                For i = 0 To DataGridView4.SelectedCells.Count - 1
                    If DataGridView4.SelectedCells.Item(i).ColumnIndex = 3 Then
                        DataGridView4.SelectedCells.Item(i).Value = Clipboard.GetText()
                        Try
                            PRAZDEL = ""
                            PRAZDELV = ""
                            PRAZDELgot = ""
                            PRAZDELVgot = ""
                            PSORT2 = "0"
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
                    End If

                Next
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The grid reuses its editing control across cells. The TextChanged handler is therefore
    ''' removed first and re-added only while column 1 is being edited; otherwise each edit would
    ''' add another subscription.
    ''' </summary>
    Public Sub EditStart23(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing
        Try
            If DataGridView4.RowCount > 0 Then
                RemoveHandler DataGridView4.EditingControl.TextChanged, AddressOf CellEditing23
                If DataGridView4.CurrentCell.ColumnIndex = 1 Then

                    AddHandler DataGridView4.EditingControl.TextChanged, AddressOf CellEditing23
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class

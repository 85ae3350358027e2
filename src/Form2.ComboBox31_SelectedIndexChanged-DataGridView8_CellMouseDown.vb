' Keeps a two-level selection and a numeric field in step with a lookup table held in
' DataGridView3 of Первоначальная_База. Choosing a ComboBox31 entry finds the table row whose
' column 1 matches it. That row's ^-separated list in column 4 fills ComboBox22, and the parallel
' list in column 6, divided by 1000, supplies TextBox28. Any change to ComboBox31, ComboBox22 or
' TextBox28 resets the earlier check results so a new check must be run. Edits to TextBox28 also
' clear dependent grids and the DataGridView17 row picked by the last DataGridView8 press, kept in
' rr.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds -1 after a press on DataGridView8's column header row, which makes
    ''' TextBox28_TextChanged skip the DataGridView17 row clearing.
    ''' </summary>
    Public rr As Integer
    Public colum As Integer

    ''' <summary>
    ''' Each assignment that changes TextBox28's text raises TextBox28_TextChanged, so its clearing
    ''' runs inside this handler too.
    ''' </summary>
    Private Sub ComboBox31_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox31.SelectedIndexChanged
        Try
            ComboBox22.Items.Clear()
            ComboBox22.Text = ""
            TextBox28.Text = ""
        Catch ex As Exception
        End Try
        Try
            For ii As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                ' Only the first row whose column 1 equals the selection is used, because Exit For
                ' ends the search. If no row matches, ComboBox22 stays empty.
                If Первоначальная_База.DataGridView3.Item(1, ii).Value = ComboBox31.Text Then
                    ' Entry k of the column 4 list pairs with entry k of the column 6 list. A
                    ' Nothing cell makes ToString throw, and the Catch ends the fill silently.
                    Dim sod008 As String() = Первоначальная_База.DataGridView3.Item(4, ii).Value.ToString.Split(CType("^", Char()))
                    Dim pod008 As String() = Первоначальная_База.DataGridView3.Item(6, ii).Value.ToString.Split(CType("^", Char()))
                    For rr As Integer = 0 To sod008.Length - 1
                        ComboBox22.Items.Add(sod008(rr).Replace("*", " "))
                        If rr = 0 Then
                            ' Example: a column 6 list of "2500^4000" gives 2500 / 1000 = 2.5 for
                            ' the first item. The item is added before this conversion, so a first
                            ' value that does not convert to Double leaves one item and skips the
                            ' SelectedIndex line.
                            TextBox28.Text = CType(pod008(rr), Double) / 1000
                        End If
                    Next
                    ' Split always yields at least one entry, so index 0 exists. Selecting it
                    ' raises ComboBox22_SelectedIndexChanged, which sets TextBox28 again for that
                    ' item.
                    ComboBox22.SelectedIndex = 0
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            ' The labels, icons and toolbar buttons show results for the previous selection, so
            ' they are reset here. The same block ends each handler.
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception
            End Try
            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox22_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox22.SelectedIndexChanged
        ' When ComboBox11 shows "НЕ ТИПОВОЙ ПРОЕКТ!", TextBox28 keeps its text, the table lookup
        ' is skipped and only the check results are reset.
        If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
            GoTo lll
        End If
        Try
            TextBox28.Text = ""
        Catch ex As Exception
        End Try
        Try
            For ii As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                If Первоначальная_База.DataGridView3.Item(1, ii).Value = ComboBox31.Text Then
                    Dim sod008 As String() = Первоначальная_База.DataGridView3.Item(4, ii).Value.ToString.Split(CType("^", Char()))
                    Dim pod008 As String() = Первоначальная_База.DataGridView3.Item(6, ii).Value.ToString.Split(CType("^", Char()))
                    For rr As Integer = 0 To sod008.Length - 1
                        ' Names are matched by displayed text, after the same * to space Replace,
                        ' and index rr then picks the number from column 6. With duplicate names,
                        ' the first one wins.
                        If sod008(rr).Replace("*", " ") = ComboBox22.Text Then
                            TextBox28.Text = CType(pod008(rr), Double) / 1000
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
lll:
        Try
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception
            End Try
            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Puts a comma in place of any dot and colours TextBox28 by whether it still equals the table
    ''' value. When PODVEC is 0, it also clears everything derived from the old value and then calls
    ''' Obnovlenie.
    ''' </summary>
    Private Sub TextBox28_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox28.TextChanged
        Try
            Dim currentPosition As Integer = TextBox28.SelectionStart
            If TextBox28.Text.Contains(".") Then
                ' This assignment raises the handler again, and that nested pass finds no dot, so
                ' the rest of the handler runs twice for such an edit. Only one character is
                ' swapped for another, so restoring SelectionStart keeps the caret in place.
                TextBox28.Text = TextBox28.Text.Replace(".", ",")
                TextBox28.SelectionStart = currentPosition
            End If
        Catch ex As Exception
        End Try
        If PODVEC = 0 Then
            If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
                GoTo lgg
            End If
            Try
                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox31.Text Then
                        Dim sod008 As String() = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString.Split(CType("^", Char()))
                        Dim pod008 As String() = Первоначальная_База.DataGridView3.Item(6, i).Value.ToString.Split(CType("^", Char()))
                        For rr As Integer = 0 To sod008.Length - 1
                            If sod008(rr).Replace("*", " ") = ComboBox22.Text Then
                                ' The test compares text: a stored 2500 gives CStr(2.5), so an
                                ' entry such as "2,50" turns red although it is equal as a number.
                                ' Red marks a value that differs from the table entry of the
                                ' selected ComboBox22 item.
                                If TextBox28.Text = CStr(CType(pod008(rr), Double) / 1000) Then
                                    TextBox28.ForeColor = Color.Black
                                Else
                                    TextBox28.ForeColor = Color.Red
                                End If
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
lgg:
            Try
                Try
                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()
                    DataGridView15.Rows.Clear()
                    PictureBox1.Image = Nothing
                    TrackBar1.Visible = False
                    TextBox35.Visible = False
                    TextBox36.Visible = False
                    Button7.Visible = False
                    DataGridView16.Visible = False
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            Try
                ' rr here is the class field set by the last click in DataGridView8, not the loop
                ' variable of the same name above, so the row cleared in DataGridView17 is the row
                ' last clicked in DataGridView8. If rr is not a valid row there, no row is cleared
                ' and the OPRGabar call below still runs.
                If rr >= 0 AndAlso rr < DataGridView17.Rows.Count Then
                DataGridView17.Item(1, rr).Value = ""
                DataGridView17.Item(2, rr).Value = ""
                DataGridView17.Item(3, rr).Value = ""
                DataGridView17.Item(4, rr).Value = ""
                DataGridView17.Item(5, rr).Value = ""
                DataGridView17.Item(6, rr).Value = ""
                DataGridView17.Item(7, rr).Value = ""
                DataGridView17.Item(8, rr).Value = ""
                DataGridView17.Item(9, rr).Value = ""
                End If
                Try
                    ' OPRGabar runs only when both TextBox48 and TextBox52 hold something other
                    ' than empty or "0". Otherwise TextBox54 is set to "0".
                    If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                        OPRGabar()
                    Else
                        TextBox54.Text = "0"
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            Try
                REZKOF = 0
                ToolStripButton29.Visible = False
                ToolStripSeparator18.Visible = False
                ToolStripButton8.Visible = False
                Try
                    Label52.Text = " = "
                    Label54.Text = " = "
                    Label64.Text = " = "
                    Label65.Text = " = "
                    Label61.Text = " = "
                    Label62.Text = " = "
                    Label67.Text = " = "
                    Label66.Text = " = "
                    Label63.Text = "Выполни проверку!"
                    Label63.ForeColor = Color.Black
                Catch ex As Exception
                End Try
                Try
                    PictureBox8.Visible = False
                    PictureBox10.Visible = False
                    PictureBox13.Visible = False
                    PictureBox12.Visible = False
                    PictureBox15.Visible = False
                    PictureBox14.Visible = False
                    PictureBox11.Visible = False
                    PictureBox9.Visible = False
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            Try
                ' Obnovlenie runs only after all of the clearing above, and any exception it
                ' throws is swallowed.
                Obnovlenie()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Pressing the column header row gives RowIndex -1. rr and colum are still stored, but Item(0,
    ''' -1) then throws and the Catch leaves the current cell unchanged.
    ''' </summary>
    Private Sub DataGridView8_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView8.CellMouseDown
        Try
            rr = e.RowIndex
            colum = e.ColumnIndex
            DataGridView8.CurrentCell = DataGridView8.Item(0, e.RowIndex)
        Catch ex As Exception

        End Try
    End Sub
End Class

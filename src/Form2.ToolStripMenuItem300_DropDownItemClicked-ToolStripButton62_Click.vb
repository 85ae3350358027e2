' Handles clicks on drop-down menus and one toolbar button of Form2. Each drop-down handler copies
' the text of the clicked item into ComboBox100, so every menu listed here feeds the same combo
' box. The button handler copies the stored category, sort and section strings into the grids and
' combo boxes of Form2_Настройки and opens that form as a modal dialog. On its first use it builds
' the section list by scanning Form2's DataGridView2 and DataGridView10K, and writes the list back
' into PRAZDEL and PRAZDELgot. Those two strings are kept in step, one ^-separated part each per
' section row, and later clicks rebuild the rows from them.
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing
Imports Excel = Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception while reading the clicked item or setting the text is caught and dropped
    ''' without a message. Each handler below repeats this same copy for its own menu.
    ''' </summary>
    Private Sub ToolStripMenuItem300_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem300.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolStripMenuItem310_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem310.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem320_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem320.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem330_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem330.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem340_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem340.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem350_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem350.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem360_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem360.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem370_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem370.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem380_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem380.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem390_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem390.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem400_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem400.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem410_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem410.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem420_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem420.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem490_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem490.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem500_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem500.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem520_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem520.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem530_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem530.DropDownItemClicked
        Try
            ComboBox100.Text = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the settings dialog from the stored strings and opens it. On the first run, while
    ''' PRAZDEL is empty, the section list is built from the line and crossing tables. Apart from
    ''' undoing a failed click, this handler never empties PRAZDEL again, so later clicks reuse the stored list.
    ''' </summary>
    Private Sub ToolStripButton62_Click(sender As Object, e As EventArgs) Handles ToolStripButton62.Click
        ' Both strings are saved before anything changes because the first-run branch appends to
        ' them one name at a time. The Catch puts these copies back.
        Dim oldRazdel As String = PRAZDEL
        Dim oldRazdelGot As String = PRAZDELgot
        Try
            ' The grids must be emptied first because the rows below are addressed by index from
            ' 0. Otherwise, leftover rows from an earlier opening would receive the new values,
            ' while the rows added at the end stayed blank.
            Form2_Настройки.DataGridView1.RowCount = 0
            Form2_Настройки.DataGridView2.RowCount = 0
            ' If PKATEGORIA is Nothing, Split throws and the Catch ends the handler before
            ' the dialog opens.
            Dim B() As String = PKATEGORIA.Split("^")
            ' Each ^-separated category becomes one row numbered from 1, so "A^B" gives rows 1 A
            ' and 2 B. An empty PKATEGORIA still gives one row with an empty name, since Split
            ' returns one empty part.
            For k = 0 To B.Length - 1
                Form2_Настройки.DataGridView2.Rows.Add()
                Form2_Настройки.DataGridView2.Item(0, k).Value = CStr(k + 1)
                Form2_Настройки.DataGridView2.Item(1, k).Value = B(k)
            Next
            ' A stored flag of "1" selects the second entry of the matching combo box, and any
            ' other value, including empty, selects the first. Each combo box needs at least two
            ' items, or setting index 1 throws into the Catch.
            If PSORT1 = "1" Then
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 0
            End If
            If PSORT2 = "1" Then
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 0
            End If
            If PSORT3 = "1" Then
                Form2_Настройки.ToolStripComboBox2.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox2.SelectedIndex = 0
            End If
            ' Clearing the current cells ends any edit in progress on Form2's two grids, so the
            ' cell values read below include what was last typed.
            Me.DataGridView2.CurrentCell = Nothing
            Me.DataGridView10K.CurrentCell = Nothing
            If PRAZDEL = "" Then
                ' The placeholder is row 1 with an empty column 2. PRAZDELgot starts as one empty
                ' part, so both strings hold the same number of ^-separated parts from here on.
                PRAZDEL = "!Раздел отсутствует"
                PRAZDELgot = ""
                Form2_Настройки.DataGridView1.Rows.Add()
                Form2_Настройки.DataGridView1.Item(0, 0).Value = "1"
                Form2_Настройки.DataGridView1.Item(1, 0).Value = "!Раздел отсутствует"
                Form2_Настройки.DataGridView1.Item(2, 0).Value = ""
                ' In the first pass, each row of DataGridView2 whose column 2 is neither "0" nor
                ' empty holds *-separated names in column 7. Each non-empty name not yet listed
                ' becomes a new row, so "A*B*A" adds A and B once each.
                For i = 0 To Me.DataGridView2.Rows.Count - 1 Step +1
                    If Me.DataGridView2.Item(2, i).Value <> "0" And Me.DataGridView2.Item(2, i).Value <> "" Then
                        If Me.DataGridView2.Item(7, i).Value <> "" And Me.DataGridView2.Item(7, i).Value <> "0" Then
                            Dim he() As String = Me.DataGridView2.Item(7, i).Value.ToString.Split("*")
                            For k1 = 0 To he.Length - 1
                                If he(k1) <> "" Then
                                    Dim kolr As Integer = 0
                                    ' A linear search of column 1, which also holds the
                                    ' placeholder, sets kolr to 1 on a match. The same check
                                    ' guards all three passes, so a name found by several passes
                                    ' keeps the row number it got first.
                                    For j = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                        If Form2_Настройки.DataGridView1.Item(1, j).Value = he(k1) Then
                                            kolr = 1
                                            Exit For
                                        End If
                                    Next
                                    If kolr = 0 Then
                                        Form2_Настройки.DataGridView1.Rows.Add()
                                        ' After Rows.Add the new row is last, at RowCount - 1, and
                                        ' RowCount itself is its 1-based number. Appending the
                                        ' same name to both strings keeps their parts aligned with
                                        ' the grid rows.
                                        Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                        Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = he(k1)
                                        Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = he(k1)
                                        PRAZDEL = PRAZDEL & "^" & he(k1)
                                        PRAZDELgot = PRAZDELgot & "^" & he(k1)
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next

                ' In the second pass, column 6 is split on # into groups, and a group's position k
                ' gives its line number. Each group holds ^-separated entries of *-separated
                ' fields. An entry with at least two fields whose first field is neither "0" nor
                ' empty yields field 1 followed by " - линия №" and k + 1.
                For i = 0 To Me.DataGridView2.Rows.Count - 1 Step +1
                    If Me.DataGridView2.Item(2, i).Value <> "0" And Me.DataGridView2.Item(2, i).Value <> "" Then
                        If Me.DataGridView2.Item(6, i).Value <> "" And Me.DataGridView2.Item(6, i).Value <> "0" Then
                            Dim vv As String = ""
                            Dim v() As String = Me.DataGridView2.Item(6, i).Value.ToString.Split("#")
                            For k = 0 To v.Length - 1
                                Dim nn() As String = v(k).Split("^")
                                For j = 0 To nn.Length - 1
                                    Dim vt() As String = nn(j).Split("*")
                                    ' Entries without a * are skipped. An empty group, such as one
                                    ' after a trailing #, splits down to a single empty field and
                                    ' adds nothing.
                                    If vt.Length > 1 Then
                                        If vt(0) <> "0" And vt(0) <> "" Then
                                            ' For example, "1*A^0*B#2*C" yields "A - линия №1"
                                            ' from the first group and "C - линия №2" from the
                                            ' second, while "0*B" is skipped.
                                            vv = vt(1) & " - линия №" & CStr(k + 1)
                                            Dim kolr As Integer = 0
                                            For j1 = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                                If Form2_Настройки.DataGridView1.Item(1, j1).Value = vv Then
                                                    kolr = 1
                                                    Exit For
                                                End If
                                            Next
                                            If kolr = 0 Then
                                                Form2_Настройки.DataGridView1.Rows.Add()
                                                Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                                Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = vv
                                                Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = vv
                                                PRAZDEL = PRAZDEL & "^" & vv
                                                PRAZDELgot = PRAZDELgot & "^" & vv
                                            End If
                                        End If
                                    End If
                                Next
                            Next
                        End If
                    End If
                Next
                ' In the third pass, rows of DataGridView10K are used when column 4 is neither "0"
                ' nor empty and column 5 is filled. Column 5 holds ^-separated entries of
                ' *-separated fields. An entry counts only when field 1 is "1", and it is left out
                ' when its compared field reads "Кабель".
                For li = 0 To Me.DataGridView10K.Rows.Count - 1 Step +1
                    If Me.DataGridView10K.Item(4, li).Value <> "0" And Me.DataGridView10K.Item(4, li).Value <> "" Then
                        If Me.DataGridView10K.Item(5, li).Value <> Nothing And Me.DataGridView10K.Item(5, li).Value <> "" Then
                            ' Rows marked "Закрытый переход" take the listed value from field 6
                            ' and compare field 7. Other rows take field 9 and compare field 8.
                            ' Because And does not short-circuit, all three fields are read for
                            ' every entry: a closed-crossing entry needs at least eight fields,
                            ' and any other entry needs ten. Fewer fields make the index throw, so
                            ' the Catch restores the strings, shows the message, and skips the
                            ' dialog.
                            If Me.DataGridView10K.Item(1, li).Value = "Закрытый переход" Then

                                Dim vt12() As String = Me.DataGridView10K.Item(5, li).Value.ToString.Split("^")
                                For j = 0 To vt12.Length - 1
                                    Dim vt() As String = vt12(j).Split("*")
                                    If vt(6) <> "" And vt(1) = "1" And vt(7) <> "Кабель" Then
                                        Dim kolr As Integer = 0
                                        For j1 = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                            If Form2_Настройки.DataGridView1.Item(1, j1).Value = vt(6) Then
                                                kolr = 1
                                                Exit For
                                            End If
                                        Next
                                        If kolr = 0 Then
                                            Form2_Настройки.DataGridView1.Rows.Add()
                                            Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                            Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = vt(6)
                                            Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = vt(6)
                                            PRAZDEL = PRAZDEL & "^" & vt(6)
                                            PRAZDELgot = PRAZDELgot & "^" & vt(6)
                                        End If
                                    End If
                                Next
                            Else
                                Dim vt12() As String = Me.DataGridView10K.Item(5, li).Value.ToString.Split("^")
                                For j = 0 To vt12.Length - 1
                                    Dim vt() As String = vt12(j).Split("*")
                                    If vt(9) <> "" And vt(1) = "1" And vt(8) <> "Кабель" Then
                                        Dim kolr As Integer = 0
                                        For j1 = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                            If Form2_Настройки.DataGridView1.Item(1, j1).Value = vt(9) Then
                                                kolr = 1
                                                Exit For
                                            End If
                                        Next
                                        If kolr = 0 Then
                                            Form2_Настройки.DataGridView1.Rows.Add()
                                            Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                            Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = vt(9)
                                            Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = vt(9)
                                            PRAZDEL = PRAZDEL & "^" & vt(9)
                                            PRAZDELgot = PRAZDELgot & "^" & vt(9)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next

            Else
                ' On later clicks, part i of PRAZDEL fills column 1 and part i of PRAZDELgot fills
                ' column 2. For example, "!Раздел отсутствует^A" with "^A" gives row 1 with an
                ' empty column 2 and row 2 A/A. If PRAZDELgot has fewer parts, C(i) throws into
                ' the Catch.
                Dim B1() As String = PRAZDEL.Split("^")
                Dim C() As String = PRAZDELgot.Split("^")

                For i = 0 To B1.Length - 1
                    Form2_Настройки.DataGridView1.Rows.Add()
                    Form2_Настройки.DataGridView1.Item(0, i).Value = CStr(i + 1)
                    Form2_Настройки.DataGridView1.Item(1, i).Value = B1(i)
                    Form2_Настройки.DataGridView1.Item(2, i).Value = C(i)
                Next
            End If
            ' VID is set to 3 before ShowDialog, which blocks until the dialog closes. Nothing in
            ' this handler reads the dialog's grids back afterwards.
            Form2_Настройки.VID = 3
            Form2_Настройки.ShowDialog(Me)

        Catch ex As Exception
            ' Restoring the saved strings means a first-run build that fails partway leaves
            ' PRAZDEL empty again. The next click then rebuilds the list from scratch instead of
            ' reusing a partial one.
            PRAZDEL = oldRazdel
            PRAZDELgot = oldRazdelGot
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class

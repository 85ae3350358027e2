' Keeps part of Form2 consistent while the user edits inputs. Support numbers typed into TextBox30
' and TextBox31 are copied into grid headers and labels. Numeric boxes accept only digits and
' separators, and a typed period is turned into a comma. Edits to TextBox46 or DataGridView9
' discard shown results by clearing grids, labels and indicator pictures, zeroing REZKOF and
' calling Obnovlenie. ComboBox28 decides which of TextBox47, TextBox48, TextBox52, TextBox53 and
' TextBox54 are editable. Edits to those boxes call OPRGabar only when TextBox48 and TextBox52
' both hold something other than empty or "0"; otherwise they write "0" to TextBox54.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies TextBox30's text into the column 1 header of DataGridView17 and into two distance
    ''' labels, so typing 12 shows support number 12 in all three places. If the grid has fewer than
    ''' two columns, the indexer throws, and the empty Catch skips both label updates.
    ''' </summary>
    Private Sub TextBox30_TextChanged(sender As Object, e As EventArgs) Handles TextBox30.TextChanged
        Try
            'Отметка на опоре 
            DataGridView17.Columns(1).HeaderText = "Н на опоре №" + TextBox30.Text + ", " + "м"

            'Горизонтальное расстояние от опоры
            Label201.Text = "Расстояние от опоры №" + TextBox30.Text + ", м:"
            Label198.Text = "Расстояние от опоры №" + TextBox30.Text + ", м:"
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Works like TextBox30_TextChanged but writes only the column 2 header; no label follows this
    ''' box.
    ''' </summary>
    Private Sub TextBox31_TextChanged(sender As Object, e As EventArgs) Handles TextBox31.TextChanged
        Try
            'Отметка на опоре 
            DataGridView17.Columns(2).HeaderText = "Н на опоре №" + TextBox31.Text + ", " + "м"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox46_TextChanged(sender As Object, e As EventArgs) Handles TextBox46.TextChanged
        Try
            ' Setting Text resets the caret, so its position is saved first. Replacing "." with
            ' "," keeps the length, so the saved index still points to the same place. Assigning
            ' Text raises TextChanged again, and that nested pass runs this whole handler, reset
            ' included, but finds no period and goes no deeper.
            Dim position As Integer = TextBox46.SelectionStart
            If TextBox46.Text.Contains(".") Then
                TextBox46.Text = TextBox46.Text.Replace(".", ",")
                TextBox46.SelectionStart = position
            End If
            ' A box holding exactly "0" or nothing is painted green, and any other text turns it
            ' white, so "0,0" counts as filled.
            If TextBox46.Text <> "0" And TextBox46.Text <> "" Then
                TextBox46.BackColor = Color.White
            Else
                TextBox46.BackColor = Color.Green
            End If
        Catch ex As Exception

        End Try


        'Polochka 
        Try
            'Поиск на близ. расстояний
            Try
                ' Results shown for the old input are dropped: the result grids are emptied, the
                ' picture is cleared and the controls that browse those results are hidden.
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
            ' Blanks columns 1 to 9 in every row of DataGridView17, keeping column 0, then zeroes
            ' TextBox54 and TextBox49. If a column index does not exist, the loop stops at that
            ' cell and both boxes keep their values.
            For j As Integer = 0 To DataGridView17.Rows.Count - 1 Step +1
                DataGridView17(1, j).Value = ""
                DataGridView17(2, j).Value = ""
                DataGridView17(3, j).Value = ""
                DataGridView17(4, j).Value = ""
                DataGridView17(5, j).Value = ""
                DataGridView17(6, j).Value = ""
                DataGridView17(7, j).Value = ""
                DataGridView17(8, j).Value = ""
                DataGridView17(9, j).Value = ""
            Next
            TextBox54.Text = "0"
            TextBox49.Text = "0"
        Catch ex As Exception

        End Try


        Try
            ' REZKOF is zeroed and the result toolbar items hidden before the labels are reset.
            ' The labels and pictures have their own inner Try blocks, so a failure in one group
            ' does not stop the other.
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

                ' Label63 goes back to its prompt text in black, replacing whatever text and color
                ' a previous run set.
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

        'Re dimension Ptz ( 3 .. & 4 ..) (Dop)
        Try
            ' Obnovlenie runs last, after every result display is reset; a failure inside it is
            ' swallowed.
            Obnovlenie()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Lets through only digits, comma, period and Backspace; any other key is marked handled so it
    ''' never reaches the box. A period is allowed because TextBox46_TextChanged converts it to a
    ''' comma.
    ''' </summary>
    Private Sub TextBox46_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox46.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same period-to-comma fix and green-when-empty-or-zero coloring as TextBox46. It
    ''' then calls ARMATURA on every change, including the nested pass raised by the replacement.
    ''' </summary>
    Private Sub TextBox58_TextChanged(sender As Object, e As EventArgs) Handles TextBox58.TextChanged
        Try
            Dim position As Integer = TextBox58.SelectionStart
            If TextBox58.Text.Contains(".") Then
                TextBox58.Text = TextBox58.Text.Replace(".", ",")
                TextBox58.SelectionStart = position
            End If
            If TextBox58.Text <> "0" And TextBox58.Text <> "" Then
                TextBox58.BackColor = Color.White
            Else
                TextBox58.BackColor = Color.Green
            End If
        Catch ex As Exception
        End Try

        'Dop Arm...
        Try
            ARMATURA()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same key filter as TextBox46_KeyPress.
    ''' </summary>
    Private Sub TextBox58_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox58.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Prepares the ПРдлина form, then shows it modally with this form as owner, blocking until it
    ''' closes. RASHET is set to 0 first, and ComboBox6 is rebuilt from scratch so items from an
    ''' earlier opening do not pile up.
    ''' </summary>
    Private Sub PictureBox59_Click(sender As Object, e As EventArgs) Handles PictureBox59.Click
        Try
            ПРдлина.RASHET = 0

            ПРдлина.ComboBox6.Items.Clear()

            ' Items are copied before SelectedIndex is set, so the index already exists in the
            ' target list. With nothing selected here, the index is -1 and the target also shows
            ' no selection.
            For i As Integer = 0 To ComboBox9.Items.Count - 1 Step +1
                ПРдлина.ComboBox6.Items.Add(ComboBox9.Items(i))
            Next i
            ПРдлина.ComboBox6.SelectedIndex = ComboBox9.SelectedIndex
            ПРдлина.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on mouse down, before a right-click menu opens. The clicked cell becomes the only
    ''' selected one, and the grid's context menu is chosen for that cell.
    ''' </summary>
    Private Sub DataGridView9_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView9.CellMouseDown
        Try
            DataGridView9.ClearSelection()
            ' On a header click RowIndex or ColumnIndex is -1, so no cell is selected and the
            ' menu below is removed.
            If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
                DataGridView9(e.ColumnIndex, e.RowIndex).Selected = True
            End If

            ' ContextMenuStrip12 is offered only for columns 0 and 1 of rows 10 and 11. For
            ' example, cell (1, 11) gets it, while (2, 10) or any header gets no menu.
            If (e.ColumnIndex = 0 Or e.ColumnIndex = 1) And (e.RowIndex = 10 Or e.RowIndex = 11) Then
                DataGridView9.ContextMenuStrip = ContextMenuStrip12
            Else
                DataGridView9.ContextMenuStrip = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Menu choice that writes the allowable-stress captions into column 0 of rows 10 and 11 of
    ''' DataGridView9; the values in column 1 are left as they are.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
        Try
            DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
            DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Menu choice that captions row 10 as maximum conductor tension, puts a placeholder caption on
    ''' row 11 and blanks row 11's value in column 1.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem23.Click
        Try
            DataGridView9.Item(0, 10).Value = "Максимальное тяжение провода, Н"
            DataGridView9.Item(0, 11).Value = "---//---"
            DataGridView9.Item(1, 11).Value = ""
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Fires when a cell edit starts and again when it is committed or cancelled, so any edit in
    ''' DataGridView9 resets results before the new value is committed. It repeats the
    ''' TextBox46_TextChanged reset, except that DataGridView17, TextBox54 and TextBox49 are left
    ''' untouched.
    ''' </summary>
    Private Sub DataGridView9_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView9.CurrentCellDirtyStateChanged

        'Polochka 
        Try
            'Поиск на близ. расстояний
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

        'Re dimension Ptz ( 3 .. & 4 ..) (Dop)
        Try
            Obnovlenie()
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Fires both when RadioButton4 becomes checked and when it becomes unchecked. Checked paints
    ''' column 4 red and column 7 black in every row of DataGridView17; unchecked swaps the two
    ''' colors.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        Try
            If RadioButton4.Checked = True Then
                For l As Integer = 0 To DataGridView17.Rows.Count - 1 Step +1
                    DataGridView17(4, l).Style.ForeColor = Color.Red
                    DataGridView17(7, l).Style.ForeColor = Color.Black
                Next l
            Else
                For l As Integer = 0 To DataGridView17.Rows.Count - 1 Step +1
                    DataGridView17(4, l).Style.ForeColor = Color.Black
                    DataGridView17(7, l).Style.ForeColor = Color.Red
                Next l
            End If
        Catch ex As Exception
        End Try


        Try
            ' In VB a string compared with Nothing is compared as empty, so both tests reject the
            ' same empty text. Index 0 always calls OPRGabar; other choices need TextBox48 and
            ' TextBox52 filled and not "0", otherwise TextBox54 is zeroed. This block has its own
            ' Try, so a failing OPRGabar still lets the ComboBox32 check run.
            If ComboBox28.Text <> "" And ComboBox28.Text <> Nothing Then
                Try
                    If ComboBox28.SelectedIndex = 0 Then
                        OPRGabar()
                    Else
                        If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                            OPRGabar()
                        Else
                            TextBox54.Text = "0"
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If


            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                If TextBox56.Text <> "0" And TextBox56.Text <> "" Then
                    Dim kDist, kSpan As Double
                    ' OPRGabarK runs only when both boxes parse and the TextBox56 distance is
                    ' smaller than TextBox32. For example, 15 and 40 call it, while 40 and 40, or
                    ' text that does not parse, zero TextBox49.
                    If Double.TryParse(TextBox56.Text, kDist) AndAlso Double.TryParse(TextBox32.Text, kSpan) AndAlso kDist < kSpan Then
                        OPRGabarK()
                    Else
                        TextBox49.Text = "0"
                    End If
                Else
                    TextBox49.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub


    Private Sub ComboBox28_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox28.SelectedIndexChanged
        Try

            ' With empty text, all five boxes become read-only and green with black text, and no
            ' calculation is attempted. SelectedIndex is then -1, so none of the index blocks
            ' below apply.
            If ComboBox28.Text = "" Or ComboBox28.Text = Nothing Then
                Label200.Text = "Отметка пересечения (вверх), м:"

                TextBox47.BackColor = Color.Green
                TextBox48.BackColor = Color.Green
                TextBox52.BackColor = Color.Green
                TextBox53.BackColor = Color.Green
                TextBox54.BackColor = Color.Green

                TextBox47.ReadOnly = True
                TextBox48.ReadOnly = True
                TextBox52.ReadOnly = True
                TextBox53.ReadOnly = True
                TextBox54.ReadOnly = True

                TextBox48.ForeColor = Color.Black
                TextBox52.ForeColor = Color.Black

            Else
                Try
                    'call procedure Gabar
                    Gabar()

                    ' Gabar runs before this OPRGabar rule, and both run before the index blocks
                    ' below change which boxes are editable.
                    If ComboBox28.SelectedIndex = 0 Then
                        OPRGabar()
                    Else
                        If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                            OPRGabar()
                        Else
                            TextBox54.Text = "0"
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If


            ' Index 0 locks TextBox47, TextBox48 and TextBox52 in green and leaves only TextBox53
            ' and TextBox54 editable. It also resets the text color to black, clearing any red
            ' mark left by index 1 or 2.
            If ComboBox28.SelectedIndex = 0 Then
                Label200.Text = "Отметка пересечения (вверх), м:"

                TextBox47.BackColor = Color.Green
                TextBox48.BackColor = Color.Green
                TextBox52.BackColor = Color.Green
                TextBox53.BackColor = Color.White
                TextBox54.BackColor = Color.White

                TextBox47.ReadOnly = True
                TextBox48.ReadOnly = True
                TextBox52.ReadOnly = True
                TextBox53.ReadOnly = False
                TextBox54.ReadOnly = False

                TextBox48.ForeColor = Color.Black
                TextBox52.ForeColor = Color.Black

                PictureBox60.Visible = True

            End If


            ' Indexes 1 and 2 unlock all five boxes and recheck the TextBox48 plus TextBox52 sum
            ' against TextBox32 right away. Switching to these choices therefore flags an existing
            ' overflow without waiting for the next edit.
            If ComboBox28.SelectedIndex = 1 Then
                Label200.Text = "Отметка пересечения (вверх), м:"

                TextBox47.BackColor = Color.White
                TextBox48.BackColor = Color.White
                TextBox52.BackColor = Color.White
                TextBox53.BackColor = Color.White
                TextBox54.BackColor = Color.White

                TextBox47.ReadOnly = False
                TextBox48.ReadOnly = False
                TextBox52.ReadOnly = False
                TextBox53.ReadOnly = False
                TextBox54.ReadOnly = False

                ' OrElse stops at the first true part, so a "0" box is flagged without any CDbl
                ' call. Otherwise an empty or non-numeric box throws, the catch ends the handler,
                ' and PictureBox60 keeps its old visibility. For example, 30 + 25 > 50 turns both
                ' boxes red.
                If TextBox52.Text = "0" OrElse TextBox48.Text = "0" OrElse CDbl(TextBox48.Text) + CDbl(TextBox52.Text) > CDbl(TextBox32.Text) Then
                    TextBox48.ForeColor = Color.Red
                    TextBox52.ForeColor = Color.Red
                Else
                    TextBox48.ForeColor = Color.Black
                    TextBox52.ForeColor = Color.Black
                End If

                PictureBox60.Visible = True

            End If

            ' Index 2 repeats the index 1 setup and check unchanged.
            If ComboBox28.SelectedIndex = 2 Then
                Label200.Text = "Отметка пересечения (вверх), м:"

                TextBox47.BackColor = Color.White
                TextBox48.BackColor = Color.White
                TextBox52.BackColor = Color.White
                TextBox53.BackColor = Color.White
                TextBox54.BackColor = Color.White

                TextBox47.ReadOnly = False
                TextBox48.ReadOnly = False
                TextBox52.ReadOnly = False
                TextBox53.ReadOnly = False
                TextBox54.ReadOnly = False

                If TextBox52.Text = "0" OrElse TextBox48.Text = "0" OrElse CDbl(TextBox48.Text) + CDbl(TextBox52.Text) > CDbl(TextBox32.Text) Then
                    TextBox48.ForeColor = Color.Red
                    TextBox52.ForeColor = Color.Red
                Else
                    TextBox48.ForeColor = Color.Black
                    TextBox52.ForeColor = Color.Black
                End If

                PictureBox60.Visible = True
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the TextBox46 key filter but also lets through the minus sign, so this box can hold
    ''' negative values.
    ''' </summary>
    Private Sub TextBox47_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox47.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        If e.KeyChar <> Chr(Keys.Back) Then
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the period fix, OPRGabar runs only when TextBox48 and TextBox52 are both filled and
    ''' not "0", whatever ComboBox28 holds; otherwise TextBox54 is zeroed.
    ''' </summary>
    Private Sub TextBox47_TextChanged(sender As Object, e As EventArgs) Handles TextBox47.TextChanged
        Try
            Dim position As Integer = TextBox47.SelectionStart
            If TextBox47.Text.Contains(".") Then
                TextBox47.Text = TextBox47.Text.Replace(".", ",")
                TextBox47.SelectionStart = position
            End If
        Catch ex As Exception
        End Try

        Try
            If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                OPRGabar()
            Else
                TextBox54.Text = "0"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same filter as TextBox46, with no minus sign, unlike TextBox47 and TextBox52.
    ''' </summary>
    Private Sub TextBox48_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox48.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBox48_TextChanged(sender As Object, e As EventArgs) Handles TextBox48.TextChanged
        Try
            Dim position As Integer = TextBox48.SelectionStart
            If TextBox48.Text.Contains(".") Then
                TextBox48.Text = TextBox48.Text.Replace(".", ",")
                TextBox48.SelectionStart = position
            End If
        Catch ex As Exception
        End Try

        Try
            ' The sum is checked only when the box is editable and ComboBox28 is at index 1 or 2.
            ' With TextBox32 at 50, entries of 30 and 25 give 55 and turn both boxes red, while 20
            ' and 25 give 45 and turn both black.
            If TextBox48.ReadOnly = False Then
                If ComboBox28.SelectedIndex = 1 Or ComboBox28.SelectedIndex = 2 Then
                    ' Unless TextBox48 is "0", an empty TextBox48 or TextBox52 makes CDbl throw
                    ' and the colors stay as they were.
                    If TextBox48.Text = "0" OrElse CDbl(TextBox48.Text) + CDbl(TextBox52.Text) > CDbl(TextBox32.Text) Then
                        TextBox48.ForeColor = Color.Red
                        TextBox52.ForeColor = Color.Red
                    Else
                        TextBox48.ForeColor = Color.Black
                        TextBox52.ForeColor = Color.Black
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        ' Uses the same recalculation rule as TextBox47_TextChanged, and it runs whether or not
        ' the color check above threw.
        Try
            If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                OPRGabar()
            Else
                TextBox54.Text = "0"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Allows a minus sign, unlike TextBox48. A lone "-" typed on its way to a negative number
    ''' cannot pass CDbl, so the color check in TextBox52_TextChanged throws and leaves the colors
    ''' as they were.
    ''' </summary>
    Private Sub TextBox52_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox52.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        If e.KeyChar <> Chr(Keys.Back) Then
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBox52_TextChanged(sender As Object, e As EventArgs) Handles TextBox52.TextChanged
        Try
            Dim position As Integer = TextBox52.SelectionStart
            If TextBox52.Text.Contains(".") Then
                TextBox52.Text = TextBox52.Text.Replace(".", ",")
                TextBox52.SelectionStart = position
            End If
        Catch ex As Exception
        End Try

        Try
            ' TextBox48's ReadOnly flag is read here because every branch of
            ' ComboBox28_SelectedIndexChanged gives TextBox48 and TextBox52 the same ReadOnly
            ' state. The test short-circuits on this box being "0", so a "0" here turns both boxes
            ' red without any conversion.
            If TextBox48.ReadOnly = False Then
                If ComboBox28.SelectedIndex = 1 Or ComboBox28.SelectedIndex = 2 Then
                    If TextBox52.Text = "0" OrElse CDbl(TextBox48.Text) + CDbl(TextBox52.Text) > CDbl(TextBox32.Text) Then
                        TextBox48.ForeColor = Color.Red
                        TextBox52.ForeColor = Color.Red
                    Else
                        TextBox48.ForeColor = Color.Black
                        TextBox52.ForeColor = Color.Black
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        ' Uses the same recalculation rule as TextBox47 and TextBox48: OPRGabar when both boxes
        ' are filled and not "0", otherwise TextBox54 becomes "0".
        Try
            If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                OPRGabar()
            Else
                TextBox54.Text = "0"
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

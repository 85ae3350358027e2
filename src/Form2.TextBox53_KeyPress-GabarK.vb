' Drives two input sections of the form. Each numeric text box filters keystrokes and turns a
' typed period into a comma. Its TextChanged handler then re-evaluates a pair of indicator
' pictures: PictureBox100/101 compare TextBox54 with TextBox53, and PictureBox200/201 compare
' TextBox49 with TextBox50. Gabar and GabarK write a default into TextBox53 or TextBox50 from the
' combo box selections, and because those writes raise TextChanged, the indicators update in the
' same pass. Selecting a ComboBox32 entry unlocks its section, and the PictureBox60 and
' PictureBox61 click handlers lock their sections again and reset the fields to "0".
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting Handled discards the key, so only digits, comma, period, minus and backspace reach
    ''' the box. The minus sign is accepted at any position, so its placement is not checked here.
    ''' </summary>
    Private Sub TextBox53_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox53.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        ' Asc 8 is backspace, which has to pass so the user can delete characters.
                        If Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If

                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBox53_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox53.TextChanged
        Try
            ' Assigning Text moves the caret to the start, so the position is saved first and
            ' restored afterwards. The replacement keeps the length unchanged, so the saved index
            ' still points at the same spot.
            Dim iPos As Integer = TextBox53.SelectionStart
            If TextBox53.Text.Contains(".") Then
                ' This assignment raises TextChanged again. The nested call finds no period, skips
                ' this block and runs the comparison, and then the outer call runs the comparison
                ' once more.
                TextBox53.Text = TextBox53.Text.Replace(".", ",")
                TextBox53.SelectionStart = iPos
            End If
        Catch ex As Exception

        End Try


        Try
            ' ComboBox28 index 0 compares only TextBox53 and TextBox54. Any other index, including
            ' -1 when nothing is selected, also requires TextBox48 to hold a value.
            If ComboBox28.SelectedIndex = 0 Then
                ' Only the exact text "0" counts as zero here, so "0,0" goes on to the numeric
                ' comparison.
                If TextBox53.Text = "" Or TextBox53.Text = "0" Then
                    PictureBox100.Visible = False
                    PictureBox101.Visible = False
                Else
                    If TextBox54.Text = "" Or TextBox54.Text = "0" Then
                        PictureBox100.Visible = False
                        PictureBox101.Visible = False

                    Else
                        ' CDbl reads the comma form under the current culture's number format.
                        ' Example: with TextBox53 "6", a TextBox54 of "6,5" shows PictureBox100
                        ' and a TextBox54 of "5" shows PictureBox101. Text that won't convert,
                        ' such as a lone "-", throws, and the empty Catch leaves both pictures as
                        ' they were.
                        If CDbl(TextBox54.Text) >= CDbl(TextBox53.Text) Then

                            PictureBox100.Visible = True
                            PictureBox101.Visible = False

                        Else

                            PictureBox100.Visible = False
                            PictureBox101.Visible = True

                        End If
                    End If

                End If
            Else

                ' Or evaluates every operand, which has no effect here because none of them
                ' converts text.
                If TextBox53.Text = "" Or TextBox53.Text = "0" Or TextBox48.Text = "" Or TextBox48.Text = "0" Then
                    PictureBox100.Visible = False
                    PictureBox101.Visible = False
                Else
                    If TextBox54.Text = "" Or TextBox54.Text = "0" Then
                        PictureBox100.Visible = False
                        PictureBox101.Visible = False

                    Else
                        If CDbl(TextBox54.Text) >= CDbl(TextBox53.Text) Then

                            PictureBox100.Visible = True
                            PictureBox101.Visible = False

                        Else

                            PictureBox100.Visible = False
                            PictureBox101.Visible = True

                        End If
                    End If
                End If

            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Sub TextBox54_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox54.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        If Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both handlers run the same comparison, so the pictures reflect whichever of TextBox53 or
    ''' TextBox54 changed last.
    ''' </summary>
    Private Sub TextBox54_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox54.TextChanged
        Try
            Dim iPos As Integer = TextBox54.SelectionStart
            If TextBox54.Text.Contains(".") Then
                TextBox54.Text = TextBox54.Text.Replace(".", ",")
                TextBox54.SelectionStart = iPos
            End If
        Catch ex As Exception

        End Try

        Try
            If ComboBox28.SelectedIndex = 0 Then
                If TextBox53.Text = "" Or TextBox53.Text = "0" Then
                    PictureBox100.Visible = False
                    PictureBox101.Visible = False
                Else
                    If TextBox54.Text = "" Or TextBox54.Text = "0" Then
                        PictureBox100.Visible = False
                        PictureBox101.Visible = False

                    Else
                        If CDbl(TextBox54.Text) >= CDbl(TextBox53.Text) Then

                            PictureBox100.Visible = True
                            PictureBox101.Visible = False

                        Else

                            PictureBox100.Visible = False
                            PictureBox101.Visible = True

                        End If
                    End If

                End If
            Else

                If TextBox53.Text = "" Or TextBox53.Text = "0" Or TextBox48.Text = "" Or TextBox48.Text = "0" Then
                    PictureBox100.Visible = False
                    PictureBox101.Visible = False
                Else
                    If TextBox54.Text = "" Or TextBox54.Text = "0" Then
                        PictureBox100.Visible = False
                        PictureBox101.Visible = False

                    Else
                        If CDbl(TextBox54.Text) >= CDbl(TextBox53.Text) Then

                            PictureBox100.Visible = True
                            PictureBox101.Visible = False

                        Else

                            PictureBox100.Visible = False
                            PictureBox101.Visible = True

                        End If
                    End If
                End If

            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Sub TextBox44_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox44.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        If Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler only normalizes the decimal separator; no indicator depends on TextBox44 in
    ''' this code.
    ''' </summary>
    Private Sub TextBox44_TextChanged(sender As Object, e As EventArgs) Handles TextBox44.TextChanged
        Try
            Dim iPos As Integer = TextBox44.SelectionStart
            If TextBox44.Text.Contains(".") Then
                TextBox44.Text = TextBox44.Text.Replace(".", ",")
                TextBox44.SelectionStart = iPos
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Both radio handlers test RadioButton7, so whichever of the two raises the event, TextBox51
    ''' ends up white and editable when RadioButton7 is checked and green and read-only otherwise.
    ''' </summary>
    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.CheckedChanged
        Try
            ' In VB a String compared with Nothing is treated as empty, so both tests reject the
            ' same value. With no ComboBox32 text, TextBox51 is left untouched.
            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                If RadioButton7.Checked = True Then
                    TextBox51.BackColor = Color.White
                    TextBox51.ReadOnly = False
                Else
                    TextBox51.BackColor = Color.Green
                    TextBox51.ReadOnly = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        Try
            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                If RadioButton7.Checked = True Then
                    TextBox51.BackColor = Color.White
                    TextBox51.ReadOnly = False
                Else
                    TextBox51.BackColor = Color.Green
                    TextBox51.ReadOnly = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A ComboBox32 entry unlocks TextBox51, 55, 56, 50 and 49 and shows PictureBox61 as the reset
    ''' control. It then fills TextBox50 and settles TextBox49.
    ''' </summary>
    Private Sub ComboBox32_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox32.SelectedIndexChanged
        Try
            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                If RadioButton7.Checked = True Then
                    TextBox51.BackColor = Color.White
                    TextBox51.ReadOnly = False
                Else
                    TextBox51.BackColor = Color.Green
                    TextBox51.ReadOnly = True
                End If

                TextBox55.BackColor = Color.White
                TextBox56.BackColor = Color.White
                TextBox50.BackColor = Color.White
                TextBox49.BackColor = Color.White

                TextBox55.ReadOnly = False
                TextBox56.ReadOnly = False
                TextBox50.ReadOnly = False
                TextBox49.ReadOnly = False

                PictureBox61.Visible = True
                ' GabarK writes TextBox50, which raises TextBox50_TextChanged and refreshes
                ' PictureBox200/201 before TextBox49 is decided below.
                GabarK()
                Try
                    ' OPRGabarK runs only when TextBox56 is nonzero and below TextBox32, the same
                    ' test the TextBox55 and TextBox56 handlers use; otherwise TextBox49 is forced
                    ' to "0". A TextBox32 that won't convert throws into the inner Catch and
                    ' leaves TextBox49 unchanged.
                    If TextBox56.Text <> "0" And TextBox56.Text <> "" Then

                        If CDbl(TextBox56.Text) < CDbl(TextBox32.Text) Then
                            OPRGabarK()
                        Else
                            TextBox49.Text = "0"
                        End If
                    Else
                        TextBox49.Text = "0"
                    End If
                Catch ex As Exception

                End Try

            Else
                ' With ComboBox32 empty, only TextBox50 is zeroed here; the locking of the other
                ' fields is done in PictureBox61_Click.
                TextBox50.Text = "0"


            End If



        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox55_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox55.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        If Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Editing TextBox55 reruns the same gate as TextBox56, so a change to either box either calls
    ''' OPRGabarK or resets TextBox49 to "0".
    ''' </summary>
    Private Sub TextBox55_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox55.TextChanged
        Try
            Dim iPos As Integer = TextBox55.SelectionStart
            If TextBox55.Text.Contains(".") Then
                TextBox55.Text = TextBox55.Text.Replace(".", ",")
                TextBox55.SelectionStart = iPos
            End If
        Catch ex As Exception

        End Try
        Try

            ' Example: TextBox56 "4" with TextBox32 "10" calls OPRGabarK, while TextBox56 "10" or
            ' "12" sets TextBox49 to "0".
            If TextBox56.Text <> "0" And TextBox56.Text <> "" Then

                If CDbl(TextBox56.Text) < CDbl(TextBox32.Text) Then
                    OPRGabarK()
                Else
                    TextBox49.Text = "0"
                End If
            Else
                TextBox49.Text = "0"
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Unlike the filters for TextBox53, 54, 55 and 51, this one rejects the minus sign, as do the
    ''' filters for TextBox50 and TextBox49.
    ''' </summary>
    Private Sub TextBox56_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox56.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If

                End If
            End If
        End If
    End Sub

    Private Sub TextBox56_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox56.TextChanged
        Try
            Dim iPos As Integer = TextBox56.SelectionStart
            If TextBox56.Text.Contains(".") Then
                TextBox56.Text = TextBox56.Text.Replace(".", ",")
                TextBox56.SelectionStart = iPos
            End If
        Catch ex As Exception

        End Try
        Try

            ' Setting TextBox49 to "0" raises TextBox49_TextChanged, which then hides
            ' PictureBox200/201.
            If TextBox56.Text <> "0" And TextBox56.Text <> "" Then

                If CDbl(TextBox56.Text) < CDbl(TextBox32.Text) Then
                    OPRGabarK()
                Else
                    TextBox49.Text = "0"
                End If
            Else
                TextBox49.Text = "0"
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox51_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox51.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        If Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If

                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBox51_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox51.TextChanged
        Try
            Dim iPos As Integer = TextBox51.SelectionStart
            If TextBox51.Text.Contains(".") Then
                TextBox51.Text = TextBox51.Text.Replace(".", ",")
                TextBox51.SelectionStart = iPos
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub PictureBox60_Click(sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox60.Click
        Try
            ' If an item was selected, clearing it raises ComboBox28's SelectedIndexChanged event.
            ComboBox28.SelectedItem = Nothing
            TextBox47.BackColor = Color.Green
            TextBox48.BackColor = Color.Green
            TextBox52.BackColor = Color.Green
            TextBox53.BackColor = Color.Green
            TextBox54.BackColor = Color.Green

            TextBox47.Text = "0"
            TextBox48.Text = "0"
            TextBox52.Text = "0"
            ' Writing "0" to TextBox53 and TextBox54 raises their TextChanged handlers, which hide
            ' PictureBox100/101 because a zero operand suppresses the comparison.
            TextBox53.Text = "0"
            TextBox54.Text = "0"

            ' ReadOnly only blocks typing, so the assignments above and later writes by Gabar
            ' still reach these boxes.
            TextBox47.ReadOnly = True
            TextBox48.ReadOnly = True
            TextBox52.ReadOnly = True
            TextBox53.ReadOnly = True
            TextBox54.ReadOnly = True
            ' The reset control stays hidden until the section is unlocked again.
            PictureBox60.Visible = False
        Catch ex As Exception

        End Try

    End Sub

    Private Sub PictureBox61_Click(sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox61.Click
        Try
            ' If an entry was selected, clearing it raises ComboBox32_SelectedIndexChanged, which
            ' only sets TextBox50 to "0" when ComboBox32.Text is left empty.
            ComboBox32.SelectedItem = Nothing
            TextBox51.BackColor = Color.Green
            TextBox55.BackColor = Color.Green
            TextBox56.BackColor = Color.Green
            TextBox50.BackColor = Color.Green
            TextBox49.BackColor = Color.Green

            ' Here locking comes before zeroing, unlike PictureBox60_Click. The order has no
            ' effect because ReadOnly does not block assignments from code.
            TextBox51.ReadOnly = True
            TextBox55.ReadOnly = True
            TextBox56.ReadOnly = True
            TextBox50.ReadOnly = True
            TextBox49.ReadOnly = True

            TextBox51.Text = "0"
            TextBox55.Text = "0"
            ' Zeroing TextBox56 raises its TextChanged handler, which also sets TextBox49 to "0".
            ' Zeroing TextBox50 and TextBox49 then hides PictureBox200/201.
            TextBox56.Text = "0"
            TextBox50.Text = "0"
            TextBox49.Text = "0"
            ' ComboBox32_SelectedIndexChanged makes this picture visible again when a new entry is
            ' chosen.
            PictureBox61.Visible = False
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A ComboBox29 change recomputes both defaults, overwriting TextBox53 and TextBox50 whenever
    ''' the matching combo boxes have selections, even if the user had edited those boxes.
    ''' </summary>
    Private Sub ComboBox29_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox29.SelectedIndexChanged
        Try
            ' Gabar and GabarK each catch their own exceptions, so GabarK still runs if Gabar
            ' fails.
            Gabar()
            GabarK()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox50_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox50.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' GabarK writing TextBox50 is what refreshes PictureBox200/201 after a ComboBox32 or
    ''' ComboBox29 change.
    ''' </summary>
    Private Sub TextBox50_TextChanged(sender As Object, e As EventArgs) Handles TextBox50.TextChanged
        Try
            Dim iPos As Integer = TextBox50.SelectionStart
            If TextBox50.Text.Contains(".") Then
                TextBox50.Text = TextBox50.Text.Replace(".", ",")
                TextBox50.SelectionStart = iPos
            End If
        Catch ex As Exception

        End Try

        Try
            ' OrElse stops at the first true operand, so CDbl(TextBox56.Text) runs only when
            ' TextBox56 is neither empty nor "0". The icons are decided only when TextBox56 is nonzero
            ' and below TextBox32, the same condition that decides whether OPRGabarK runs.
            If TextBox50.Text = "" OrElse TextBox50.Text = "0" OrElse TextBox56.Text = "" OrElse TextBox56.Text = "0" OrElse CDbl(TextBox56.Text) >= CDbl(TextBox32.Text) Then
                PictureBox200.Visible = False
                PictureBox201.Visible = False
            Else
                If TextBox49.Text = "" Or TextBox49.Text = "0" Then
                    PictureBox200.Visible = False
                    PictureBox201.Visible = False

                Else
                    ' Example: with TextBox50 "2", a TextBox49 of "2,5" shows PictureBox200 and a
                    ' TextBox49 of "1" shows PictureBox201.
                    If CDbl(TextBox49.Text) >= CDbl(TextBox50.Text) Then

                        PictureBox200.Visible = True
                        PictureBox201.Visible = False

                    Else

                        PictureBox200.Visible = False
                        PictureBox201.Visible = True

                    End If
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub TextBox49_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox49.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If

                End If
            End If
        End If
    End Sub

    Private Sub TextBox49_TextChanged(sender As Object, e As EventArgs) Handles TextBox49.TextChanged
        Try
            Dim iPos As Integer = TextBox49.SelectionStart
            If TextBox49.Text.Contains(".") Then
                TextBox49.Text = TextBox49.Text.Replace(".", ",")
                TextBox49.SelectionStart = iPos
            End If
        Catch ex As Exception

        End Try

        Try
            ' Same condition as in TextBox50_TextChanged, so the icons follow whichever of
            ' TextBox49 or TextBox50 was edited last. An empty TextBox56 hides the icons here.
            If TextBox50.Text = "" OrElse TextBox50.Text = "0" OrElse TextBox56.Text = "" OrElse TextBox56.Text = "0" OrElse CDbl(TextBox56.Text) >= CDbl(TextBox32.Text) Then
                PictureBox200.Visible = False
                PictureBox201.Visible = False
            Else
                If TextBox49.Text = "" Or TextBox49.Text = "0" Then
                    PictureBox200.Visible = False
                    PictureBox201.Visible = False

                Else
                    If CDbl(TextBox49.Text) >= CDbl(TextBox50.Text) Then

                        PictureBox200.Visible = True
                        PictureBox201.Visible = False

                    Else

                        PictureBox200.Visible = False
                        PictureBox201.Visible = True

                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets TextBox53 from a table keyed by the ComboBox29 index (row) and the ComboBox28 index
    ''' (column). Row 0 gives 5, 6, 6; row 1 gives 6, 7, 6; row 2 gives 5, 6, 6. Example: ComboBox29
    ''' index 1 with ComboBox28 index 1 writes "7". Any index outside 0 to 2 leaves TextBox53 as it
    ''' was, and an empty ComboBox28 writes "0".
    ''' </summary>
    Private Sub Gabar()
        Try


            ' Each write raises TextBox53_TextChanged, so PictureBox100/101 are refreshed against
            ' the current TextBox54.
            If ComboBox28.Text <> "" And ComboBox28.Text <> Nothing Then
                If ComboBox29.SelectedIndex = 0 Then
                    If ComboBox28.SelectedIndex = 0 Then
                        TextBox53.Text = "5"
                    End If
                    If ComboBox28.SelectedIndex = 1 Then
                        TextBox53.Text = "6"
                    End If
                    If ComboBox28.SelectedIndex = 2 Then
                        TextBox53.Text = "6"
                    End If

                End If

                If ComboBox29.SelectedIndex = 1 Then
                    If ComboBox28.SelectedIndex = 0 Then
                        TextBox53.Text = "6"
                    End If
                    If ComboBox28.SelectedIndex = 1 Then
                        TextBox53.Text = "7"
                    End If
                    If ComboBox28.SelectedIndex = 2 Then
                        TextBox53.Text = "6"
                    End If

                End If

                If ComboBox29.SelectedIndex = 2 Then
                    If ComboBox28.SelectedIndex = 0 Then
                        TextBox53.Text = "5"
                    End If
                    If ComboBox28.SelectedIndex = 1 Then
                        TextBox53.Text = "6"
                    End If
                    If ComboBox28.SelectedIndex = 2 Then
                        TextBox53.Text = "6"
                    End If

                End If



            Else
                TextBox53.Text = "0"

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every ComboBox29 row gives the same result: ComboBox32 index 0 or 1 writes "2" into
    ''' TextBox50 and index 2 writes "3". ComboBox29 must still be at index 0, 1 or 2, so with no
    ''' ComboBox29 selection TextBox50 is not changed.
    ''' </summary>
    Private Sub GabarK()
        Try


            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                If ComboBox29.SelectedIndex = 0 Then
                    If ComboBox32.SelectedIndex = 0 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 1 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 2 Then
                        TextBox50.Text = "3"
                    End If

                End If

                If ComboBox29.SelectedIndex = 1 Then
                    If ComboBox32.SelectedIndex = 0 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 1 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 2 Then
                        TextBox50.Text = "3"
                    End If

                End If

                If ComboBox29.SelectedIndex = 2 Then
                    If ComboBox32.SelectedIndex = 0 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 1 Then
                        TextBox50.Text = "2"
                    End If
                    If ComboBox32.SelectedIndex = 2 Then
                        TextBox50.Text = "3"
                    End If

                End If

            Else
                ' Writing "0" raises TextBox50_TextChanged, which hides PictureBox200/201.
                TextBox50.Text = "0"

            End If
        Catch ex As Exception

        End Try
    End Sub
End Class

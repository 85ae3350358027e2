' Event handlers for a cable form that keep two groups of controls in step with a packed settings
' string and a trench table. Choosing a section in ComboBox8 or ComboBox11 splits the shared
' MASSIVPAM string into records ("#"), fields ("^") and six-value section groups ("*"), and finds
' the record whose key equals TextBox1M or TextBox1G. It then loads that section's settings from
' the matching Траншея row and lists in DataGridView3 or DataGridView4 the names flagged for the
' section. Editing TextBox1G strips forbidden characters and rebuilds ComboBox11, and selecting
' its first item triggers the load. The remaining handlers filter keystrokes and turn decimal
' points into commas. Exceptions are caught and ignored.
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Runtime.InteropServices.Marshal
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Excel = Microsoft.Office.Interop.Excel
Imports word = Microsoft.Office.Interop.Word
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports d = DocumentFormat.OpenXml.Wordprocessing
Imports System.Linq
Imports DocumentFormat.OpenXml.Drawing
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Printing
Imports System.Drawing.Printing
Imports Newtonsoft.Json.Linq
Imports System.Data.SQLite

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the selected open-trench section for the record keyed by TextBox1M. Any exception
    ''' outside the inner Try, such as a record with no "^" field 1 or a settings string with too
    ''' few parts, ends the handler silently. The controls may then be only partly updated and the
    ''' grid left empty.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        Try

            ' With no packed data the grid is left as it was and ComboBox4 is not synced.
            If MASSIVPAM <> "" Then

                ' The grid is cleared only once, before the record loop. If several records share
                ' the key, the rows from each of them accumulate.
                DataGridView3.RowCount = 0
                Dim ras() As String
                ' Record layout, as indexed below: field 0 is the key, field 1 holds the section
                ' groups and field 2 holds the per-section name flags.
                ras = MASSIVPAM.Split("#")
                For C = 0 To ras.Length - 1
                    Dim ras1() As String
                    ras1 = ras(C).Split("^")
                    ' The loop does not stop at the first match. With duplicate keys, the last
                    ' matching record sets the controls last.
                    If ras1(0) = TextBox1M.Text Then
                        Dim ras2() As String
                        ras2 = ras1(1).Split("*")
                        ' Each section takes six consecutive "*" values, with the name at offset
                        ' 0. With 14 values the bound is 14/6 − 1 ≈ 1.33, so only n = 0 and 1 are
                        ' visited and the trailing two values are ignored.
                        For n = 0 To ras2.Length / 6 - 1
                            If ras2(n * 6) = ComboBox8.Text Then
                                Dim trass As String
                                ' Offset 1 of the group is the Траншея key for the open-trench
                                ' settings. If it is empty, the controls keep their previous
                                ' values.
                                trass = ras2(n * 6 + 1)
                                If trass <> "" Then
                                    ' The first row whose column 1 equals the key and whose column
                                    ' 2 is "Открытая траншея" is used. When no row matches, the
                                    ' controls are left unchanged.
                                    For j = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                        If Database1DataSet1.Траншея.Rows(j).Item(1) = trass And Database1DataSet1.Траншея.Rows(j).Item(2) = "Открытая траншея" Then
                                            ' Column 5 packs the settings as "^"-separated values:
                                            ' flags at indexes 0–5, text values at 6–9 and the
                                            ' DISTANCE index, and three direction flags at 11–13.
                                            ' No length check is made, so fewer parts throw
                                            ' partway through and are swallowed by the outer
                                            ' Catch.
                                            Dim ggg() As String = Database1DataSet1.Траншея.Rows(j).Item(5).ToString.Split("^")
                                            If ggg(0) = "1" Then
                                                CheckBox1M.Checked = True
                                            Else
                                                CheckBox1M.Checked = False
                                            End If
                                            If ggg(1) = "1" Then
                                                CheckBox2M.Checked = True
                                            Else
                                                CheckBox2M.Checked = False
                                            End If
                                            If ggg(2) = "1" Then
                                                CheckBox3M.Checked = True
                                            Else
                                                CheckBox3M.Checked = False
                                            End If
                                            If ggg(3) = "1" Then
                                                CheckBox4M.Checked = True
                                            Else
                                                CheckBox4M.Checked = False
                                            End If
                                            If ggg(4) = "1" Then
                                                CheckBox5M.Checked = True
                                            Else
                                                CheckBox5M.Checked = False
                                            End If
                                            If ggg(5) = "1" Then
                                                CheckBox6M.Checked = True
                                            Else
                                                CheckBox6M.Checked = False
                                            End If
                                            ' Text boxes receive the stored strings unchanged.
                                            ' Their TextChanged handlers then turn any "." into
                                            ' ",".
                                            TextBox4M.Text = ggg(6)
                                            TextBox5M.Text = ggg(7)
                                            TextBox6M.Text = ggg(8)
                                            TextBox7M.Text = ggg(9)
                                            ' The index here comes from DISTANCE rather than a
                                            ' literal.
                                            TextBox8M.Text = ggg(DISTANCE)
                                            ' "0" shows the Forward image and any other value
                                            ' shows Back. Tag records the state as "0" or "1" for
                                            ' code that reads the button later.
                                            If ggg(11) = "0" Then
                                                Button1M.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Button1M.Tag = "0"
                                            Else
                                                Button1M.BackgroundImage = My.Resources.Back.ToBitmap
                                                Button1M.Tag = "1"
                                            End If

                                            If ggg(12) = "0" Then
                                                Button2M.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Button2M.Tag = "0"
                                            Else
                                                Button2M.BackgroundImage = My.Resources.Back.ToBitmap
                                                Button2M.Tag = "1"
                                            End If
                                            If ggg(13) = "0" Then
                                                Button3M.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Button3M.Tag = "0"
                                            Else
                                                Button3M.BackgroundImage = My.Resources.Back.ToBitmap
                                                Button3M.Tag = "1"
                                            End If
                                            ' Only the first matching trench row is applied.
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' Stops after the first section whose name matches, so a duplicate
                                ' section name later in the group is ignored.
                                Exit For
                            End If
                        Next
                        ' The flag table has its own Try, so a missing field 2 or a short table
                        ' does not stop the selection from being cleared and ComboBox4 from being
                        ' synced.
                        Try
                            If ras1(2) <> "" Then
                                Dim ras3() As String
                                ras3 = ras1(2).Split("*")
                                Dim razm As Integer
                                ' Each table row is a name followed by one flag per ComboBox8
                                ' item, so the row width is Items.Count + 1. The Double quotient
                                ' is rounded to Integer. If that rounds up past the data, the last
                                ' row's indexes throw and the catch keeps the rows already added.
                                razm = ras3.Length / (ComboBox8.Items.Count + 1)
                                Dim b As Integer
                                b = ComboBox8.Items.Count + 1
                                For i = 0 To razm - 1
                                    For f = 0 To ComboBox8.Items.Count - 1
                                        If ComboBox8.SelectedIndex = f Then
                                            ' Reads the flag for the selected section. With 3
                                            ' items (b = 4) and "A*1*0*1*B*0*1*0", selecting index
                                            ' 2 reads ras3(3) = "1" for A and ras3(7) = "0" for B,
                                            ' so only A is added.
                                            If ras3(i * b + 1 + f) = "1" Then
                                                DataGridView3.Rows.Add()
                                                DataGridView3.Item(1, DataGridView3.RowCount - 1).Value = ras3(i * b)
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
                ' Leaves no cell current or highlighted after the grid is refilled.
                DataGridView3.CurrentCell = Nothing
                DataGridView3.ClearSelection()
                Try
                    ' Copies the section name to ComboBox4 only when it differs. ComboBox11's
                    ' handler writes the same box, so whichever section was chosen last wins.
                    If ComboBox4.Text <> ComboBox8.Text Then
                        ComboBox4.Text = ComboBox8.Text
                    End If

                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Accepts only digits and backspace; any other key press is cancelled by setting Handled.
    ''' </summary>
    Private Sub TextBox3M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3M.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A "." can still reach this box through the context-menu paste or through code, because those
    ''' routes skip KeyPress. This handler normalises it to ",".
    ''' </summary>
    Private Sub TextBox3M_TextChanged(sender As Object, e As EventArgs) Handles TextBox3M.TextChanged
        Try
            Dim idx As Integer = TextBox3M.SelectionStart
            If TextBox3M.Text.Contains(".") Then
                TextBox3M.Text = TextBox3M.Text.Replace(".", ",")
                ' Assigning Text moves the caret, so the saved position is restored. The
                ' replacement keeps the length, so the index still fits. The assignment raises
                ' TextChanged again, which finds no "." and stops.
                TextBox3M.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Allows digits, "/", "." and "-" plus backspace, so the box can hold date-like or ranged
    ''' text. No TextChanged conversion of "." is attached here.
    ''' </summary>
    Private Sub TextBox2M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2M.KeyPress

        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "/" And e.KeyChar <> "." And e.KeyChar <> "-" Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Digits, comma, period and backspace pass. A typed period is then changed to a comma by
    ''' TextBox4M_TextChanged.
    ''' </summary>
    Private Sub TextBox4M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4M.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every "." becomes "," so the stored value always uses a comma as its decimal separator,
    ''' whichever key was typed.
    ''' </summary>
    Private Sub TextBox4M_TextChanged(sender As Object, e As EventArgs) Handles TextBox4M.TextChanged
        Try
            Dim idx As Integer = TextBox4M.SelectionStart
            If TextBox4M.Text.Contains(".") Then
                TextBox4M.Text = TextBox4M.Text.Replace(".", ",")

                TextBox4M.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same filter as TextBox4M: digits, "," and "." plus backspace. The box holds the second text
    ''' setting loaded from the trench row.
    ''' </summary>
    Private Sub TextBox5M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5M.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Converts periods after typing or loading. Re-entry through the Text assignment ends because
    ''' the new text contains no ".".
    ''' </summary>
    Private Sub TextBox5M_TextChanged(sender As Object, e As EventArgs) Handles TextBox5M.TextChanged
        Try
            Dim idx As Integer = TextBox5M.SelectionStart
            If TextBox5M.Text.Contains(".") Then
                TextBox5M.Text = TextBox5M.Text.Replace(".", ",")

                TextBox5M.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Digit, separator and backspace filter for the third loaded text setting.
    ''' </summary>
    Private Sub TextBox6M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6M.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' The caret index is taken before the replacement, so the cursor stays put after the text is
    ''' rewritten.
    ''' </summary>
    Private Sub TextBox6M_TextChanged(sender As Object, e As EventArgs) Handles TextBox6M.TextChanged
        Try
            Dim idx As Integer = TextBox6M.SelectionStart
            If TextBox6M.Text.Contains(".") Then
                TextBox6M.Text = TextBox6M.Text.Replace(".", ",")

                TextBox6M.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Cancels every key except digits, ",", "." and backspace.
    ''' </summary>
    Private Sub TextBox7M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7M.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Period-to-comma normalisation for TextBox7M, which is loaded from element 9 of the settings
    ''' string.
    ''' </summary>
    Private Sub TextBox7M_TextChanged(sender As Object, e As EventArgs) Handles TextBox7M.TextChanged
        Try
            Dim idx As Integer = TextBox7M.SelectionStart
            If TextBox7M.Text.Contains(".") Then
                TextBox7M.Text = TextBox7M.Text.Replace(".", ",")

                TextBox7M.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Filter for the box filled through the DISTANCE index: digits, separators and backspace only.
    ''' </summary>
    Private Sub TextBox8M_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8M.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps the DISTANCE-loaded value in comma form, restoring the caret after rewriting Text.
    ''' </summary>
    Private Sub TextBox8m_TextChanged(sender As Object, e As EventArgs) Handles TextBox8M.TextChanged
        Try
            Dim idx As Integer = TextBox8M.SelectionStart
            If TextBox8M.Text.Contains(".") Then
                TextBox8M.Text = TextBox8M.Text.Replace(".", ",")

                TextBox8M.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Whole numbers only: digits and backspace pass, while "," and "." are rejected as keystrokes.
    ''' </summary>
    Private Sub TextBox23_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox23.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Because typing cannot enter ".", this replacement only acts on pasted or programmatically
    ''' set text.
    ''' </summary>
    Private Sub TextBox23_TextChanged(sender As Object, e As EventArgs) Handles TextBox23.TextChanged
        Try
            Dim idx As Integer = TextBox23.SelectionStart
            If TextBox23.Text.Contains(".") Then
                TextBox23.Text = TextBox23.Text.Replace(".", ",")

                TextBox23.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal input filter, accepting either separator key.
    ''' </summary>
    Private Sub TextBox24_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox24.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Rewrites "." as "," and reinstates the caret. The nested TextChanged that the assignment
    ''' raises does nothing.
    ''' </summary>
    Private Sub TextBox24_TextChanged(sender As Object, e As EventArgs) Handles TextBox24.TextChanged
        Try
            Dim idx As Integer = TextBox24.SelectionStart
            If TextBox24.Text.Contains(".") Then
                TextBox24.Text = TextBox24.Text.Replace(".", ",")

                TextBox24.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same digit and separator filter as the other decimal boxes.
    ''' </summary>
    Private Sub TextBox25_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox25.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Normalises periods to commas so the text uses one separator form.
    ''' </summary>
    Private Sub TextBox25_TextChanged(sender As Object, e As EventArgs) Handles TextBox25.TextChanged
        Try
            Dim idx As Integer = TextBox25.SelectionStart
            If TextBox25.Text.Contains(".") Then
                TextBox25.Text = TextBox25.Text.Replace(".", ",")

                TextBox25.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Allows digits, ",", "." and backspace; other characters are swallowed before they reach the
    ''' box.
    ''' </summary>
    Private Sub TextBox36_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox36.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Replacement keeps the text length, so the restored SelectionStart points at the same
    ''' character.
    ''' </summary>
    Private Sub TextBox36_TextChanged(sender As Object, e As EventArgs) Handles TextBox36.TextChanged
        Try
            Dim idx As Integer = TextBox36.SelectionStart
            If TextBox36.Text.Contains(".") Then
                TextBox36.Text = TextBox36.Text.Replace(".", ",")

                TextBox36.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Decimal keystroke filter for TextBox37.
    ''' </summary>
    Private Sub TextBox37_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox37.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Period-to-comma conversion with the caret restored; it runs again once on the rewritten text
    ''' and stops.
    ''' </summary>
    Private Sub TextBox37_TextChanged(sender As Object, e As EventArgs) Handles TextBox37.TextChanged
        Try
            Dim idx As Integer = TextBox37.SelectionStart
            If TextBox37.Text.Contains(".") Then
                TextBox37.Text = TextBox37.Text.Replace(".", ",")

                TextBox37.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on every edit of the record key for the closed-crossing controls. It first removes
    ''' characters that are forbidden in the key, several of which are the packed-string delimiters,
    ''' and then rebuilds the section list from MASSIVPAM.
    ''' </summary>
    Private Sub TextBox1G_TextChanged(sender As Object, e As EventArgs) Handles TextBox1G.TextChanged

        Try
            If TextBox1G.Text.Contains("^") Or TextBox1G.Text.Contains("""") _
                           Or TextBox1G.Text.Contains("^") Or TextBox1G.Text.Contains("{") Or TextBox1G.Text.Contains("}") Or TextBox1G.Text.Contains(",") Or
                           TextBox1G.Text.Contains("<") Or TextBox1G.Text.Contains(">") Or TextBox1G.Text.Contains("/") Or TextBox1G.Text.Contains("\") _
                           Or TextBox1G.Text.Contains(":") Or TextBox1G.Text.Contains(";") Or TextBox1G.Text.Contains("?") Or TextBox1G.Text.Contains("|") Or
                           TextBox1G.Text.Contains("*") Or TextBox1G.Text.Contains("=") Or TextBox1G.Text.Contains("`") Or TextBox1G.Text.Contains("#") Then
                ' The caret is saved before the message box takes focus. It is restored after
                ' removal and may then sit one or more places off, because the text got shorter.
                Dim idx As Integer = TextBox1G.SelectionStart
                MsgBox("Не допускается употребление следующих символов: # """ & " , < > / \ : ; ? | * = ` ^ { }", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                ' Assigning the cleaned text raises this handler again. That nested call finds
                ' nothing forbidden and runs the section reload below; the outer call then reloads
                ' once more on the same text.
                TextBox1G.Text = TextBox1G.Text.Replace("^", "").Replace(",", "").Replace("<", "").Replace(">", "").Replace("/", "").Replace("\", "").Replace("""", "").Replace(":", "").Replace(";", "").Replace("?", "").Replace("*", "").Replace("|", "").Replace("`", "").Replace("#", "").Replace("^", "").Replace("{", "").Replace("}", "").Replace("=", "")
                TextBox1G.SelectionStart = idx
                ' Returns focus to the box after the modal message box.
                TextBox1G.Focus()

            End If
        Catch ex As Exception

        End Try
        ' Reload block, run whether or not characters were removed.
        Try
            ' The section list and the grid are emptied first, so a key that matches no record
            ' leaves both empty.
            ComboBox11.Items.Clear()
            DataGridView4.Rows.Clear()
            If MASSIVPAM <> "" Then
                Dim ras() As String
                ras = MASSIVPAM.Split("#")
                For C = 0 To ras.Length - 1
                    Dim ras1() As String
                    ras1 = ras(C).Split("^")
                    ' Every record with this key adds its section names, so duplicate keys produce
                    ' a combined list.
                    If ras1(0) = TextBox1G.Text Then
                        Dim ras2() As String
                        ras2 = ras1(1).Split("*")
                        ' Only offset 0 of each six-value group is a name. A trailing partial
                        ' group is skipped, as in the load handlers.
                        For n = 0 To ras2.Length / 6 - 1
                            ComboBox11.Items.Add(ras2(n * 6))
                        Next
                        ' Selecting the first section raises ComboBox11_SelectedIndexChanged,
                        ' which loads that section's settings. If the record has no sections, the
                        ' list is empty and nothing is selected.
                        If ComboBox11.Items.Count > 0 Then
                            ComboBox11.SelectedIndex = 0
                        End If
                    End If
                Next
            End If
            Try
                ' Mirrors the key into TextBox1, but only when it differs.
                If TextBox1.Text <> TextBox1G.Text Then
                    TextBox1.Text = TextBox1G.Text
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closed-crossing counterpart of ComboBox8_SelectedIndexChanged. It keys on TextBox1G, reads
    ''' the trench key from offset 5 of the section group, matches "Закрытый переход" rows and fills
    ''' DataGridView4.
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        Try

            If MASSIVPAM <> "" Then

                ' Cleared once before the loop; rows from every record with the same key
                ' accumulate.
                DataGridView4.RowCount = 0
                Dim ras() As String
                ras = MASSIVPAM.Split("#")
                For C = 0 To ras.Length - 1
                    Dim ras1() As String
                    ras1 = ras(C).Split("^")
                    If ras1(0) = TextBox1G.Text Then
                        Dim ras2() As String
                        ras2 = ras1(1).Split("*")
                        For n = 0 To ras2.Length / 6 - 1
                            If ras2(n * 6) = ComboBox11.Text Then
                                Dim trass As String
                                ' Offset 5, not 1, holds the closed-crossing trench key. An empty
                                ' key leaves the controls unchanged.
                                trass = ras2(n * 6 + 5)
                                If trass <> "" Then
                                    For j = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                        If Database1DataSet1.Траншея.Rows(j).Item(1) = trass And Database1DataSet1.Траншея.Rows(j).Item(2) = "Закрытый переход" Then
                                            Dim ggg() As String = Database1DataSet1.Траншея.Rows(j).Item(5).ToString.Split("^")
                                            ' The settings are applied only when exactly nine
                                            ' parts are present. Any other count leaves the
                                            ' controls untouched, but the row still ends the
                                            ' search.
                                            If ggg.Length = 9 Then
                                                If ggg(0) = "1" Then
                                                    CheckBox1G.Checked = True
                                                Else
                                                    CheckBox1G.Checked = False
                                                End If
                                                ' Element 1 is not read, so only flags 0 and 2 drive
                                                ' check boxes here.
                                                If ggg(2) = "1" Then
                                                    CheckBox3G.Checked = True
                                                Else
                                                    CheckBox3G.Checked = False
                                                End If
                                                ' Elements 3–7 fill the five text boxes as stored
                                                ' strings; their TextChanged handlers convert any
                                                ' "." afterwards.
                                                TextBox4G.Text = ggg(3)
                                                TextBox5G.Text = ggg(4)
                                                TextBox6G.Text = ggg(5)
                                                TextBox7G.Text = ggg(6)
                                                TextBox8G.Text = ggg(7)
                                                ' The last element, 8, drives CheckBox16.
                                                If ggg(8) = "1" Then
                                                    CheckBox16.Checked = True
                                                Else
                                                    CheckBox16.Checked = False
                                                End If
                                            End If
                                            ' Uses only the first matching trench row.
                                            Exit For
                                        End If
                                    Next
                                End If
                                Exit For
                            End If
                        Next
                        Try
                            ' The flag table is parsed as in the ComboBox8 handler. An index error
                            ' is swallowed here, so clearing the selection and syncing ComboBox4
                            ' still run.
                            If ras1(2) <> "" Then
                                Dim ras3() As String
                                ras3 = ras1(2).Split("*")
                                Dim razm As Integer
                                ' Row width is one name plus one flag per ComboBox11 item. For
                                ' example, 2 items give b = 3, and nine values give razm = 3 rows.
                                razm = ras3.Length / (ComboBox11.Items.Count + 1)
                                Dim b As Integer
                                b = ComboBox11.Items.Count + 1
                                For i = 0 To razm - 1
                                    For f = 0 To ComboBox11.Items.Count - 1
                                        If ComboBox11.SelectedIndex = f Then
                                            ' Reads the flag column of the selected section; the
                                            ' name at the row's first position is added when that
                                            ' flag is "1".
                                            If ras3(i * b + 1 + f) = "1" Then
                                                DataGridView4.Rows.Add()
                                                DataGridView4.Item(1, DataGridView4.RowCount - 1).Value = ras3(i * b)
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
                ' Clears any current cell and selection after refilling.
                DataGridView4.CurrentCell = Nothing
                DataGridView4.ClearSelection()
                Try
                    ' Shares ComboBox4 with ComboBox8's handler, so ComboBox4 shows the section
                    ' from whichever list changed last.
                    If ComboBox4.Text <> ComboBox11.Text Then
                        ComboBox4.Text = ComboBox11.Text
                    End If

                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only digits and backspace are accepted.
    ''' </summary>
    Private Sub TextBox3G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3G.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Converts pasted or assigned periods to commas, since the key filter blocks typing ".".
    ''' </summary>
    Private Sub TextBox3G_TextChanged(sender As Object, e As EventArgs) Handles TextBox3G.TextChanged
        Try
            Dim idx As Integer = TextBox3G.SelectionStart
            If TextBox3G.Text.Contains(".") Then
                TextBox3G.Text = TextBox3G.Text.Replace(".", ",")

                TextBox3G.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Accepts digits, "/", "." and "-" with backspace, the same set as TextBox2M.
    ''' </summary>
    Private Sub TextBox2G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2G.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "/" And e.KeyChar <> "." And e.KeyChar <> "-" Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Decimal filter for the first closed-crossing text setting (element 3).
    ''' </summary>
    Private Sub TextBox4G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4G.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Makes "," the only separator in the text and restores the caret.
    ''' </summary>
    Private Sub TextBox4G_TextChanged(sender As Object, e As EventArgs) Handles TextBox4G.TextChanged
        Try
            Dim idx As Integer = TextBox4G.SelectionStart
            If TextBox4G.Text.Contains(".") Then
                TextBox4G.Text = TextBox4G.Text.Replace(".", ",")

                TextBox4G.SelectionStart = idx
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Decimal filter for the value loaded from element 4; a typed "." passes this filter.
    ''' </summary>
    Private Sub TextBox5G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5G.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

End Class

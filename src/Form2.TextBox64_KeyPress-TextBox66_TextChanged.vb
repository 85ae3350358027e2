' Ten numeric text boxes on the form share one pattern of handlers. A KeyPress filter lets through
' only digits, comma, period and Backspace. A TextChanged handler turns every period into a comma,
' keeps the caret in place, then calls OCHIS. As a result, each box uses a comma as its decimal
' separator, and every edit in any of these boxes ends in a call to OCHIS. Errors in both steps
' are caught and dropped, and the pairs of handlers differ only in which box they touch.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rejects a keystroke by setting e.Handled, so the character never reaches the box; any other
    ''' character, including control characters other than Backspace, is swallowed.
    ''' </summary>
    Private Sub TextBox64_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox64.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            ' Backspace is not a digit either, so it needs this separate check to keep deleting
            ' possible.
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Normalizes the decimal separator to a comma, then calls OCHIS; the two steps sit in separate
    ''' Try blocks so OCHIS still runs if the replacement throws.
    ''' </summary>
    Private Sub TextBox64_TextChanged(sender As Object, e As EventArgs) Handles TextBox64.TextChanged
        Try
            Dim pozitsia As Integer
            ' Assigning Text moves the caret to the start, so its position is saved first.
            pozitsia = TextBox64.SelectionStart
            If TextBox64.Text.Contains(".") Then
                ' This assignment raises TextChanged again before it returns; the nested call
                ' finds no period, skips this block and calls OCHIS, so a typed period leads to
                ' two OCHIS calls. Example: "12." with the caret at 3 becomes "12,".
                TextBox64.Text = TextBox64.Text.Replace(".", ",")
                ' Replace keeps the length unchanged, so the saved index still points to the same
                ' spot; in the example the caret goes back to 3, just after the comma.
                TextBox64.SelectionStart = pozitsia
            End If
        Catch ex As Exception
        End Try
        ' Any exception from OCHIS is discarded without a message, leaving whatever state it
        ' reached.
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same filter as TextBox64's: digits, comma, period and Backspace only.
    ''' </summary>
    Private Sub TextBox65_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox65.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same steps as TextBox64's handler: period to comma, caret restored, OCHIS called twice when
    ''' a period was replaced.
    ''' </summary>
    Private Sub TextBox65_TextChanged(sender As Object, e As EventArgs) Handles TextBox65.TextChanged
        Try
            Dim pozitsia As Integer
            pozitsia = TextBox65.SelectionStart
            If TextBox65.Text.Contains(".") Then
                TextBox65.Text = TextBox65.Text.Replace(".", ",")
                TextBox65.SelectionStart = pozitsia
            End If
        Catch ex As Exception
        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same keystroke filter, for TextBox62.
    ''' </summary>
    Private Sub TextBox62_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox62.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same normalization and OCHIS call; a pasted "1.5" becomes "1,5", since pasting bypasses the
    ''' KeyPress filter but still raises TextChanged.
    ''' </summary>
    Private Sub TextBox62_TextChanged(sender As Object, e As EventArgs) Handles TextBox62.TextChanged
        Try
            Dim pozitsia As Integer
            pozitsia = TextBox62.SelectionStart
            If TextBox62.Text.Contains(".") Then
                TextBox62.Text = TextBox62.Text.Replace(".", ",")
                TextBox62.SelectionStart = pozitsia
            End If
        Catch ex As Exception
        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same keystroke filter, for TextBox63.
    ''' </summary>
    Private Sub TextBox63_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox63.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma step and OCHIS call, errors ignored.
    ''' </summary>
    Private Sub TextBox63_TextChanged(sender As Object, e As EventArgs) Handles TextBox63.TextChanged
        Try
            Dim pozitsia As Integer
            pozitsia = TextBox63.SelectionStart
            If TextBox63.Text.Contains(".") Then
                TextBox63.Text = TextBox63.Text.Replace(".", ",")
                TextBox63.SelectionStart = pozitsia
            End If
        Catch ex As Exception
        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same keystroke filter, for TextBox68.
    ''' </summary>
    Private Sub TextBox68_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox68.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same normalization and OCHIS call; every period is replaced, so "1.2.3" becomes "1,2,3".
    ''' </summary>
    Private Sub TextBox68_TextChanged(sender As Object, e As EventArgs) Handles TextBox68.TextChanged
        Try
            Dim pozitsia As Integer
            pozitsia = TextBox68.SelectionStart
            If TextBox68.Text.Contains(".") Then
                TextBox68.Text = TextBox68.Text.Replace(".", ",")
                TextBox68.SelectionStart = pozitsia
            End If
        Catch ex As Exception
        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same keystroke filter, for TextBox60.
    ''' </summary>
    Private Sub TextBox60_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox60.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same normalization and OCHIS call, with the caret index restored after the replacement.
    ''' </summary>
    Private Sub TextBox60_TextChanged(sender As Object, e As EventArgs) Handles TextBox60.TextChanged
        Try
            Dim pozitsia As Integer
            pozitsia = TextBox60.SelectionStart
            If TextBox60.Text.Contains(".") Then
                TextBox60.Text = TextBox60.Text.Replace(".", ",")
                TextBox60.SelectionStart = pozitsia
            End If
        Catch ex As Exception
        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same keystroke filter, for TextBox71.
    ''' </summary>
    Private Sub TextBox71_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox71.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same normalization and OCHIS call; text without a period skips straight to OCHIS.
    ''' </summary>
    Private Sub TextBox71_TextChanged(sender As Object, e As EventArgs) Handles TextBox71.TextChanged
        Try
            Dim pozitsia As Integer
            pozitsia = TextBox71.SelectionStart
            If TextBox71.Text.Contains(".") Then
                TextBox71.Text = TextBox71.Text.Replace(".", ",")
                TextBox71.SelectionStart = pozitsia
            End If
        Catch ex As Exception
        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same keystroke filter, for TextBox69.
    ''' </summary>
    Private Sub TextBox69_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox69.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same normalization and OCHIS call, errors ignored.
    ''' </summary>
    Private Sub TextBox69_TextChanged(sender As Object, e As EventArgs) Handles TextBox69.TextChanged
        Try
            Dim pozitsia As Integer
            pozitsia = TextBox69.SelectionStart
            If TextBox69.Text.Contains(".") Then
                TextBox69.Text = TextBox69.Text.Replace(".", ",")
                TextBox69.SelectionStart = pozitsia
            End If
        Catch ex As Exception
        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same keystroke filter, for TextBox67.
    ''' </summary>
    Private Sub TextBox67_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox67.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same normalization and OCHIS call; clearing the box also raises TextChanged and calls OCHIS.
    ''' </summary>
    Private Sub TextBox67_TextChanged(sender As Object, e As EventArgs) Handles TextBox67.TextChanged
        Try
            Dim pozitsia As Integer
            pozitsia = TextBox67.SelectionStart
            If TextBox67.Text.Contains(".") Then
                TextBox67.Text = TextBox67.Text.Replace(".", ",")
                TextBox67.SelectionStart = pozitsia
            End If
        Catch ex As Exception
        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same keystroke filter, for TextBox66.
    ''' </summary>
    Private Sub TextBox66_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox66.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same normalization and OCHIS call as the other nine boxes; a change here must be repeated in
    ''' each copy to keep them alike.
    ''' </summary>
    Private Sub TextBox66_TextChanged(sender As Object, e As EventArgs) Handles TextBox66.TextChanged
        Try
            Dim pozitsia As Integer
            pozitsia = TextBox66.SelectionStart
            If TextBox66.Text.Contains(".") Then
                TextBox66.Text = TextBox66.Text.Replace(".", ",")
                TextBox66.SelectionStart = pozitsia
            End If
        Catch ex As Exception
        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub
End Class

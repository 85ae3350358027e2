' Event handlers for a group of input controls on the form record edits by setting the shared flag
' REDAC3 to 1, but only while MOZHNO equals 0; while MOZHNO holds any other value, changes leave
' REDAC3 as it was. Numeric text boxes pair a KeyPress filter that lets only digits, comma, period
' and backspace through with a TextChanged handler that passes the box to Form1.CSIFRA before
' checking MOZHNO. Choosing an entry in ComboBox106 writes a preset value into TextBox107, whose
' own TextChanged handler then runs too. Button15 opens the Освещение_настройки dialog modally
' with VID set to 1 and records the edit after it closes.
Partial Public Class ПРОЕКТ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each handler here wraps its work in Try with an empty Catch, so an exception ends the
    ''' handler without a message and without setting REDAC3.
    ''' </summary>
    Private Sub ComboBox101_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox101.SelectedIndexChanged
        Try
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub TextBox102_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox102.KeyPress
        'назначение процедур ввода для текстбокса
        If Not Char.IsDigit(e.KeyChar) Then
            ' Setting Handled to True discards the keystroke, so only a digit, comma, period or
            ' backspace (Chr(8)) reaches the box; typing 'a' or '-' has no effect. Text assigned
            ' from code or pasted through the context menu does not pass through this filter.
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub TextBox102_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox102.TextChanged
        'назначение процедур ввода для текстбокса
        Try
            ' Form1.CSIFRA is called on every text change whatever MOZHNO holds; only the flag
            ' update below depends on MOZHNO being 0.
            Form1.CSIFRA(TextBox102)
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBox103_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox103.KeyPress
        'назначение процедур ввода для текстбокса
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub TextBox103_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox103.TextChanged
        'назначение процедур ввода для текстбокса
        Try
            Form1.CSIFRA(TextBox103)
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggling the box either way counts as an edit; the new Checked value is not read.
    ''' </summary>
    Private Sub CheckBox104_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox104.CheckedChanged
        Try
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ComboBox105_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox105.SelectedIndexChanged
        Try
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ComboBox106_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox106.SelectedIndexChanged
        Try
            ' The preset below is applied only while MOZHNO is 0, so a selection made while MOZHNO
            ' is nonzero changes neither REDAC3 nor TextBox107.
            If MOZHNO = 0 Then
                REDAC3 = 1
                ' The selected index maps to a preset written with a comma as the decimal
                ' separator: 0 gives "0,1", 1 "0,2", 2 "0,5", 3 "1", 4 "2" and 5 "5". Any other
                ' index, such as -1 after the selection is cleared, leaves TextBox107 unchanged.
                If ComboBox106.SelectedIndex = 0 Then
                    ' Assigning Text raises TextBox107_TextChanged, which passes the new value
                    ' through Form1.CSIFRA and sets REDAC3 again.
                    TextBox107.Text = "0,1"
                End If
                If ComboBox106.SelectedIndex = 1 Then
                    TextBox107.Text = "0,2"
                End If
                If ComboBox106.SelectedIndex = 2 Then
                    TextBox107.Text = "0,5"
                End If
                If ComboBox106.SelectedIndex = 3 Then
                    TextBox107.Text = "1"
                End If
                If ComboBox106.SelectedIndex = 4 Then
                    TextBox107.Text = "2"
                End If
                If ComboBox106.SelectedIndex = 5 Then
                    TextBox107.Text = "5"
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub TextBox107_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox107.KeyPress
        'назначение процедур ввода для текстбокса
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub TextBox107_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox107.TextChanged
        'назначение процедур ввода для текстбокса
        Try
            ' This handler runs both for typed input and for presets written by the ComboBox106
            ' handler.
            Form1.CSIFRA(TextBox107)
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBox108_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox108.KeyPress
        'назначение процедур ввода для текстбокса
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub TextBox108_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox108.TextChanged
        'назначение процедур ввода для текстбокса
        Try
            Form1.CSIFRA(TextBox108)
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only the flag is updated; the chosen item is not read here.
    ''' </summary>
    Private Sub ComboBox108_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox108.SelectedIndexChanged
        Try
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub CheckBox109_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox109.CheckedChanged
        Try
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CheckBox110_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox110.CheckedChanged
        Try
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CheckBox111_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox111.CheckedChanged
        Try
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' VID is set to 1 before the dialog is shown modally with this form as owner, and
        ' execution waits at ShowDialog until the dialog closes.
        Try
            Освещение_настройки.VID = 1
            Освещение_настройки.ShowDialog(Me)
            ' The flag is set after ShowDialog returns, so closing the dialog by any means counts
            ' as an edit when MOZHNO is 0; the dialog result is not checked.
            If MOZHNO = 0 Then
                REDAC3 = 1
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class

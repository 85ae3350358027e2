' Filters keystrokes in two text boxes and pushes their values into the BlockPAM block. Each text
' change first passes the box to CSIFRA, then, when koff is 0, writes the block's properties or
' attribute and calls BlockPAM.Update.
Imports Microsoft.VisualBasic.DateAndTime
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub TextBox48_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox48.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                        ' Any key other than a digit, comma, period or Backspace is dropped before
                        ' it reaches the box.
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBox48_TextChanged(sender As Object, e As EventArgs) Handles TextBox48.TextChanged
        Try
            CSIFRA(TextBox48)
            If koff = 0 And izm100 = 0 And TextBox48.Text <> "" Then

                ' The number is divided by 2000 and written to items 23 and 25, so 4000 gives 2;
                ' text CDbl cannot parse skips the update.
                vardynamicblockpropertiesBlPAM(23).value = CDbl(TextBox48.Text) / 2000
                vardynamicblockpropertiesBlPAM(25).value = CDbl(TextBox48.Text) / 2000
                BlockPAM.Update()
            End If
        Catch ex As Exception

        End Try
        ' A separate Try lets Proverca run even when the block update above threw.
        Try
            If SvoistvIZM = 0 Then
                Proverca()
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub TextBox42_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox42.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBox42_TextChanged(sender As Object, e As EventArgs) Handles TextBox42.TextChanged
        Try
            CSIFRA(TextBox42)
            If koff = 0 Then
                ' The text goes unconverted into attribute 1, so empty text is written as well.
                varAttributesBlPAM(1).TextString = TextBox42.Text
                BlockPAM.Update()
            End If
        Catch ex As Exception

        End Try


    End Sub



End Class

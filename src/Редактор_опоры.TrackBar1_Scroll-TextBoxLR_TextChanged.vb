' Keeps a left length (TextBoxLL), a right length (TextBoxLR) and TrackBar1 in step, with the two
' lengths always summing to (L12 + L23) / Form1.MASHTAB. The shared koff flag is set to 1 while
' one control writes another, so that handler skips its own write-back and the controls don't
' loop.
Partial Public Class Редактор_опоры
    Inherits System.Windows.Forms.Form

    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        Try
            If koff = 0 Then
                ' The trackbar's two end positions are ignored, so neither box is updated there.
                If TrackBar1.Value <> 0 And TrackBar1.Value <> TrackBar1.Maximum Then
                    TextBoxLL.Text = Format(TrackBar1.Value, "0.00")
                    koff = 1
                    Try
                        ' With L12 + L23 = 1000 and MASHTAB = 10, trackbar 30 gives LL "30.00" and
                        ' LR "70.00".
                        TextBoxLR.Text = Format((L12 + L23) / Form1.MASHTAB - TrackBar1.Value, "0.00")
                    Catch ex3 As Exception
                    End Try
                    koff = 0
                End If
            End If
        Catch ex2 As Exception
        End Try

    End Sub

    Private Sub TextBoxLL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxLL.KeyPress
        ' Swallows any key other than a digit, comma, period, minus or backspace.
        If Not (Char.IsDigit(e.KeyChar)) Then
            If Not e.KeyChar = "," Then
                If Not e.KeyChar = "." Then
                    If Not e.KeyChar = "-" Then
                        If Not e.KeyChar = vbBack Then
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBoxLR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxLR.KeyPress
        ' Same key filter as the left box.
        If Not (Char.IsDigit(e.KeyChar)) Then
            If Not e.KeyChar = "," Then
                If Not e.KeyChar = "." Then
                    If Not e.KeyChar = "-" Then
                        If Not e.KeyChar = vbBack Then
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBoxLR_TextChanged(sender As Object, e As EventArgs) Handles TextBoxLR.TextChanged
        Try
            Form1.CSIFRA(TextBoxLR)
            If koff = 0 Then
                ' Text that CDbl can't convert throws here, and the outer Catch leaves every
                ' control unchanged.
                TextBoxLL.Text = Format(((L12 + L23) / Form1.MASHTAB) - CDbl(TextBoxLR.Text), "0.00")
                koff = 1
                Try
                    If Panel2.Visible = True And Panel3.Visible = True Then
                        ' A value beyond the trackbar's range is caught below, and koff is still
                        ' reset afterwards.
                        TrackBar1.Value = TextBoxLL.Text
                    End If
                Catch ex4 As Exception
                End Try
                koff = 0
            End If
        Catch ex1 As Exception
        End Try
    End Sub

End Class

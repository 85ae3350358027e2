' Prepares the load-calculation form when it opens. First it recolours the form, the toolstrip,
' the nine tab pages, the group box and both panels of the two split containers according to the
' theme number in Первоначальная.STILLEPRPO. Then it writes the caption texts of the moment and
' area labels. The two steps sit in separate Try blocks with empty Catch, so a failure while
' recolouring still lets the captions be set, and neither step reports its errors.
Partial Public Class Механика_нагрузки
    Inherits System.Windows.Forms.Form

    Private Sub Механика_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Theme 0 leaves the designer colours in place. Any value other than 1 or 2 does the
            ' same, because no branch matches it.
            If Первоначальная.STILLEPRPO = 0 Then
            End If

            ' Theme 1 gives the form the system control colour, while the toolstrip and every
            ' listed container get one dark grey, RGB 64, 64, 64.
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Drawing.SystemColors.Control
                ToolStrip1.BackColor = Color.FromArgb(64, 64, 64)
                TabPage1.BackColor = Color.FromArgb(64, 64, 64)
                TabPage2.BackColor = Color.FromArgb(64, 64, 64)
                TabPage3.BackColor = Color.FromArgb(64, 64, 64)
                TabPage4.BackColor = Color.FromArgb(64, 64, 64)
                TabPage5.BackColor = Color.FromArgb(64, 64, 64)
                TabPage6.BackColor = Color.FromArgb(64, 64, 64)
                TabPage7.BackColor = Color.FromArgb(64, 64, 64)
                TabPage8.BackColor = Color.FromArgb(64, 64, 64)
                TabPage9.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox1.BackColor = Color.FromArgb(64, 64, 64)

                SplitContainer1.Panel1.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer1.Panel2.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer2.Panel1.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer2.Panel2.BackColor = Color.FromArgb(64, 64, 64)
            End If
            ' Theme 2 pairs a light MistyRose form with a maroon toolstrip and maroon containers.
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.MistyRose
                ToolStrip1.BackColor = Color.Maroon
                TabPage1.BackColor = Color.Maroon
                TabPage2.BackColor = Color.Maroon
                TabPage3.BackColor = Color.Maroon
                TabPage4.BackColor = Color.Maroon
                TabPage5.BackColor = Color.Maroon
                TabPage6.BackColor = Color.Maroon
                TabPage7.BackColor = Color.Maroon
                TabPage8.BackColor = Color.Maroon
                TabPage9.BackColor = Color.Maroon
                GroupBox1.BackColor = Color.Maroon
                SplitContainer1.Panel1.BackColor = Color.Maroon
                SplitContainer1.Panel2.BackColor = Color.Maroon
                SplitContainer2.Panel1.BackColor = Color.Maroon
                SplitContainer2.Panel2.BackColor = Color.Maroon
            End If
        Catch ex As Exception
        End Try

        ' Captions are assigned at run time, replacing any text the designer gave these labels.
        ' The first two captions use kN·m and m², while the numbered ones use N·m.
        Try
            Label3.Text = " - Максимальный изгибающий момент опоры, кН·м:"

            Label6.Text = " - Площадь проекции надземной части опоры, м²:"

            Label107.Text = "6. Расчетный суммарный горизонтальный (ветровой) момент, действующий на абсолютно жесткую опору, Н·м:"

            Label110.Text = "7. Расчетный суммарный вертикальный момент, действующий на абсолютно жесткую опору, Н·м:"

            Label113.Text = "8. Расчетный суммарный изгибающий момент, действующий на абсолютно жесткую опору, Н·м:"

            Label131.Text = "11. Расчетный суммарный изгибающий момент от вертикальных сил, Н·м:"

            Label133.Text = "12. Суммарный изгибающий момент, Н·м:"

            ' Labels 49, 47, 45, 35 and 33 get the same numbered captions, 6, 7, 8, 11 and 12, as
            ' labels 107, 110, 113, 131 and 133, so both sets read alike and a caption change must
            ' be made in both.
            Label49.Text = "6. Расчетный суммарный горизонтальный (ветровой) момент, действующий на абсолютно жесткую опору, Н·м:"

            Label47.Text = "7. Расчетный суммарный вертикальный момент, действующий на абсолютно жесткую опору, Н·м:"

            Label45.Text = "8. Расчетный суммарный изгибающий момент, действующий на абсолютно жесткую опору, Н·м:"

            Label35.Text = "11. Расчетный суммарный изгибающий момент от вертикальных сил, Н·м:"

            Label33.Text = "12. Суммарный изгибающий момент, Н·м:"

        Catch ex As Exception
        End Try
    End Sub
End Class

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records one more occurrence of a merged list row: the mark it came with goes to slot 11 and
    ''' its quantity to slot 12, each list "^"-joined in the order the occurrences came, after the
    ''' first occurrence that the row was created with. ZHB(k, 11) "П10-1" and ZHB(k, 12) "2" with
    ''' mark "У10" and 3 give "П10-1^У10" and "2^3".
    ''' </summary>
    Public Sub FORMULA(ByVal k As Integer, ByVal MarkaOP As String, ByVal el1 As Object, ByRef MASSIV As Object)
        MASSIV(k, 11) = CStr(MASSIV(k, 11)) & "^" & MarkaOP
        MASSIV(k, 12) = CStr(MASSIV(k, 12)) & "^" & CStr(el1)
    End Sub

    ''' <summary>
    ''' The clearance-limited span for the span l: the span whose sag under the governing load Vm
    ''' and stress Qm reaches the height the wire may sag by (TextBox20 less the clearance in
    ''' DataGridView14 row 0), f = Vm·L²/(8·Qm). The caller steps l until l passes it.
    ''' </summary>
    Public Sub LGABARIT(ByVal l As Double, ByRef lgab As Double)
        Dim h As Double = CDbl(TextBox20.Text.Replace(".", ",")) - CDbl(DataGridView14(1, 0).Value.ToString.Replace(".", ","))
        If Vm <= 0 Or h <= 0 Then lgab = 0 : Exit Sub
        lgab = Math.Sqrt(8 * Qm * h / Vm)
    End Sub

    ''' <summary>
    ''' Draws the span in PictureBox1: ground, the two poles (TextBox20 and TextBox28 high over the
    ''' marks TextBox26 and TextBox27, TextBox32 apart), the wire sagging as Vm/(2·Qm)·x·(L − x)
    ''' under the governing case rezh, and a mark at the distance x from pole 1.
    ''' </summary>
    Public Sub RISOVANIE(ByVal x As Double, ByVal rezh As String)
        Dim L As Double = CDbl(TextBox32.Text.Replace(".", ","))
        Dim z1 As Double = CDbl(TextBox26.Text.Replace(".", ",")), z2 As Double = CDbl(TextBox27.Text.Replace(".", ","))
        Dim h1 As Double = z1 + CDbl(TextBox20.Text.Replace(".", ",")), h2 As Double = z2 + CDbl(TextBox28.Text.Replace(".", ","))
        Dim wire = Function(s As Double) h1 + (h2 - h1) * s / L - If(Qm > 0, Vm / (2 * Qm) * s * (L - s), 0)
        Dim bmp As New Bitmap(Math.Max(PictureBox1.Width, 100), Math.Max(PictureBox1.Height, 100))
        Dim ymin As Double = Math.Min(z1, z2), ymax As Double = Math.Max(h1, h2)
        For s As Double = 0 To L Step L / 50
            ymin = Math.Min(ymin, wire(s))
        Next
        Dim kx As Double = (bmp.Width - 40) / L, ky As Double = (bmp.Height - 40) / Math.Max(ymax - ymin, 0.01)
        Dim P = Function(s As Double, y As Double) New PointF(CSng(20 + s * kx), CSng(bmp.Height - 20 - (y - ymin) * ky))
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.DrawLine(Pens.Brown, P(0, z1), P(L, z2))
            g.DrawLine(Pens.Black, P(0, z1), P(0, h1))
            g.DrawLine(Pens.Black, P(L, z2), P(L, h2))
            Dim pts As New List(Of PointF)
            For s As Double = 0 To L + L / 200 Step L / 100
                pts.Add(P(Math.Min(s, L), wire(Math.Min(s, L))))
            Next
            g.DrawLines(Pens.Blue, pts.ToArray)
            g.DrawLine(Pens.Red, P(x, z1 + (z2 - z1) * x / L), P(x, wire(x)))
            g.DrawString(rezh & ": f = " & Format(h1 + (h2 - h1) * x / L - wire(x), "0.00") & " м", SystemFonts.DefaultFont, Brushes.Black, 4, 4)
        End Using
        PictureBox1.Image = bmp
    End Sub

    ''' <summary>
    ''' Refreshes after the line data changed: the results of the last calculation no longer hold
    ''' (REZKOF back to 0) and the fittings check is made again.
    ''' </summary>
    Public Sub Obnovlenie()
        REZKOF = 0
        ARMATURA()
    End Sub

    ''' <summary>
    ''' The check of the insulator strings in normal modes: the greatest load on the suspension
    ''' string, Gг = ice-and-wind load (masrez 35) · section (masrez 16) · wind span (TextBox58),
    ''' against its electromechanical breaking load Gэм (TextBox33), and the greatest wire tension
    ''' Qm · section against the tension string's breaking load Gи (TextBox59); each needs a safety
    ''' factor of at least 2.5. Label63 gives the verdict.
    ''' </summary>
    Public Sub ARMATURA()
        Try
            If REZKOF <> 1 Then Exit Sub
            Dim Gg As Double = CDbl(masrez(35)) * CDbl(masrez(16)) * CDbl(TextBox58.Text.Replace(".", ","))
            Dim Gem As Double = CDbl(TextBox33.Text.Replace(".", ","))
            Dim T As Double = Qm * CDbl(masrez(16))
            Dim Gi As Double = CDbl(TextBox59.Text.Replace(".", ","))
            Label64.Text = "= " & Format(Gg, "0.00") & " Н"
            Label65.Text = "= " & Format(If(Gg > 0, Gem / Gg, 0), "0.00")
            Label67.Text = "= " & Format(T, "0.00") & " Н"
            Label66.Text = "= " & Format(If(T > 0, Gi / T, 0), "0.00")
            If Gem >= 2.5 * Gg And Gi >= 2.5 * T Then
                Label63.Text = "Проверка выполнена!"
                Label63.ForeColor = Color.Green
            Else
                Label63.Text = "Проверка НЕ выполнена!"
                Label63.ForeColor = Color.Red
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Called after the calculation and after the supports of the crossing are set. What it
    ''' chose is not known from its callers, so it changes nothing.
    ''' </summary>
    Public Sub PODBOR()
    End Sub

    ''' <summary>
    ''' Reads the poles of one line (the pole blocks on its layer) out of selset into the
    ''' specification through Provod1, and lists the line in ToolStripComboBox1. lin is 1 when the
    ''' line has poles; stopmt names the poles that could not be read.
    ''' </summary>
    Public Sub Zapolnenie1(ByVal line As String, ByRef lin As Integer, ByRef stopmt As String, ByVal selset As Object)
        For Each ent In selset
            Try
                If ent.ObjectName = "AcDbBlockReference" AndAlso ent.Layer = line AndAlso
                    (ent.EffectiveName = "Блок_Опора_Нилед" Or ent.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023") Then
                    lin = 1
                    Try
                        Provod1(ent.GetAttributes, ent.GetDynamicBlockProperties, ent)
                    Catch ex As Exception
                        stopmt = stopmt + "На линии: " + line + " не прочитана опора " + CStr(ent.Handle) + vbCr
                    End Try
                End If
                ToolStripProgressBar1.PerformStep()
            Catch ex As Exception
            End Try
        Next
        If lin = 1 And Not ToolStripComboBox1.Items.Contains(line) Then ToolStripComboBox1.Items.Add(line)
    End Sub

    ''' <summary>
    ''' The same for a line chosen by name: its poles are taken from the whole drawing.
    ''' </summary>
    Public Sub Zapolnenie10(ByVal line As String, ByRef z As Integer, ByRef NAMELINE As String)
        Zapolnenie1(line, z, NAMELINE, Activdoc.ModelSpace)
    End Sub

    ''' <summary>
    ''' The drawing's dictionary of the program's project data, made when missing; Nothing when
    ''' the drawing gives none.
    ''' </summary>
    Private Function GetMainDictionary() As Object
        Try
            For Each d In Activdoc.Dictionaries
                If d.Name = Form1.XRName Then Return d
            Next
            Return Activdoc.Dictionaries.Add(Form1.XRName)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class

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
    ''' The loads on the insulator strings in normal modes, for the check ToolStripButton8 makes
    ''' against Gэм of the chosen fittings (TextBox24, TextBox33). Suspension string: Gг = ice-and-wind
    ''' load (MASREZ 39) and Gn = wire weight (MASREZ 33), each · section (MASREZ 16) · wind span
    ''' (TextBox58); with the string's weight Gи (TextBox18), 2,5·(Gг + Gи) at the greatest load and
    ''' 5·(Gn + Gи) at the mean annual temperature. Tension string: the greatest tension Gp1·F
    ''' (MASREZ 100) and the one at the mean annual temperature (DataGridView9 row 11, or 0,75·Gp1),
    ''' with its weight TextBox59, taken 2,5 and 5 times.
    ''' </summary>
    Public Sub ARMATURA()
        Try
            If REZKOF <> 1 Then Exit Sub
            Dim F As Double = CDbl(MASREZ(16)), Lv As Double = CDbl(TextBox58.Text.Replace(".", ","))
            Dim Gg As Double = CDbl(MASREZ(39)) * F * Lv, Gn As Double = CDbl(MASREZ(33)) * F * Lv
            Dim Gi As Double = CDbl(TextBox18.Text.Replace(".", ",")), Gi2 As Double = CDbl(TextBox59.Text.Replace(".", ","))
            Dim Gp1 As Double = CDbl(MASREZ(100))
            Dim Gsg As Double = 0.75 * Gp1
            If DataGridView9(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)" Then Gsg = CDbl(DataGridView9(1, 11).Value.ToString.Replace(".", ","))
            Label52.Text = " = " & Format(Gg, "0.00") & " Н"
            Label54.Text = " = " & Format(Gn, "0.00") & " Н"
            Label64.Text = " = " & Format(2.5 * (Gg + Gi), "0.00") & " Н"
            Label65.Text = " = " & Format(5 * (Gn + Gi), "0.00") & " Н"
            Label61.Text = " = " & Format(Gp1 * F, "0.00") & " Н"
            Label62.Text = " = " & Format(Gsg * F, "0.00") & " Н"
            Label67.Text = " = " & Format(2.5 * (Gp1 * F + Gi2), "0.00") & " Н"
            Label66.Text = " = " & Format(5 * (Gsg * F + Gi2), "0.00") & " Н"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Picks the fittings after a calculation or a change of wire: in each list (ComboBox24 for the
    ''' suspension string, ComboBox25 for the tension string) the first fitting whose catalogue
    ''' breaking load carries the greater of its two string loads from ARMATURA.
    ''' </summary>
    Public Sub PODBOR()
        Try
            If REZKOF <> 1 Then Exit Sub
            ARMATURA()
            Dim N = Function(l As Label) CDbl(l.Text.Replace(" Н", "").Replace(" = ", ""))
            Dim nado() As Double = {Math.Max(N(Label64), N(Label65)), Math.Max(N(Label67), N(Label66))}
            Dim spiski() As ComboBox = {ComboBox24, ComboBox25}
            For k = 0 To 1
                For i = 0 To spiski(k).Items.Count - 1
                    Dim nagr As Double = NagruzkaArmatury(spiski(k).Items(i).ToString)
                    If nagr > 0 And nagr >= nado(k) Then
                        spiski(k).SelectedIndex = i
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the poles of one line (the pole blocks on its layer) out of selset: DataGridView100
    ''' gets the line's name in a yellow row, then a row a pole (prefix, number, the pole's
    ''' specification, branch, mark, additions, handle, sections and works, as a 2023 pole keeps
    ''' them in its extension record, an older pole in its attributes); its wires go through Provod2 (2023 poles) or Provod1 (older
    ''' blocks) into DataGridView201 and from there, under the line's yellow row, into
    ''' DataGridView101. The line is listed in ToolStripComboBox1. lin is 1 when the line has
    ''' poles; stopmt names the poles that could not be read.
    ''' </summary>
    Public Sub Zapolnenie1(ByVal line As String, ByRef lin As Integer, ByRef stopmt As String, ByVal selset As Object)
        DataGridView201.Rows.Clear()
        For Each ent In selset
            Try
                If ent.ObjectName = "AcDbBlockReference" AndAlso ent.Layer = line AndAlso
                    (ent.EffectiveName = "Блок_Опора_Нилед" Or ent.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023") Then
                    If lin = 0 Then StrokaLinii(DataGridView100, line)
                    lin = 1
                    Try
                        If ent.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Then
                            Form1.InfoBLOCK2023(ent, 500)
                            Dim m(50) As String
                            For i = 0 To 50
                                m(i) = Form1.masBLOCK2023(500, i)
                            Next
                            If m(8) = "" Then Throw New Exception()
                            DataGridView100.Rows.Add(True, m(0), m(1), Nothing, m(7), m(40), m(2), m(16), "", "", ent.Handle, Nothing, m(19), m(18))
                            DataGridView100(7, DataGridView100.RowCount - 1).Tag = m(17)
                            Provod2(ent, m(20), m(5), ent.GetDynamicBlockProperties(5).value, m(3), m(17), m(12), m(40))
                        Else
                            Provod1(ent.GetAttributes, ent.GetDynamicBlockProperties, ent)
                            ' An older pole: number and mark in attribute 1 ("{\LN-1}\PА1"), specification in 7, the
                            ' rest in the attributes Form1 writes for the fields the 2023 row takes (8, 9, 13, 17, 16).
                            Dim a = ent.GetAttributes, t As String = a(1).TextString
                            Dim nom As String = t.Remove(t.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                            Dim p As Integer = nom.IndexOfAny("0123456789".ToCharArray())
                            DataGridView100.Rows.Add(True, nom.Substring(0, p), nom.Substring(p), Nothing, a(7).TextString, a(8).TextString, t.Substring(t.IndexOf("\P") + 2), a(9).TextString, "", "", ent.Handle, Nothing, a(17).TextString, a(16).TextString)
                            DataGridView100(7, DataGridView100.RowCount - 1).Tag = a(13).TextString
                        End If
                    Catch ex As Exception
                        stopmt = stopmt + "На линии: " + line + " не прочитана опора " + CStr(ent.Handle) + vbCr
                    End Try
                End If
                ToolStripProgressBar1.PerformStep()
            Catch ex As Exception
            End Try
        Next
        If lin = 0 Then Exit Sub
        StrokaLinii(DataGridView101, line)
        For Each r As DataGridViewRow In DataGridView201.Rows
            DataGridView101.Rows.Add()
            For c = 0 To r.Cells.Count - 1
                Dim cel = DataGridView101(c, DataGridView101.RowCount - 1)
                cel.Value = r.Cells(c).Value : cel.Tag = r.Cells(c).Tag : cel.ToolTipText = r.Cells(c).ToolTipText
                cel.Style.BackColor = r.Cells(c).Style.BackColor
            Next
        Next
        DataGridView201.Rows.Clear()
        If Not ToolStripComboBox1.Items.Contains(line) Then ToolStripComboBox1.Items.Add(line)
    End Sub

    ''' <summary>The yellow row that heads a line's rows in DataGridView100 and DataGridView101.</summary>
    Private Sub StrokaLinii(ByVal grid As DataGridView, ByVal line As String)
        grid.Rows.Add()
        grid(0, grid.RowCount - 1).Value = True
        grid(1, grid.RowCount - 1).Value = line
        grid(1, grid.RowCount - 1).Style.BackColor = Color.Yellow
        grid(2, grid.RowCount - 1).Style.BackColor = Color.Yellow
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

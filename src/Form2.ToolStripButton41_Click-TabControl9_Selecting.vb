' Sizes a grounding arrangement of vertical rods joined by a horizontal electrode, using soil, rod
' and layout inputs on the form, and writes intermediate and final values into labels.
' ToolStripButton41_Click runs the whole chain in a fixed order. It validates the text boxes, then
' derives an equivalent two-layer soil resistivity and the single-rod resistance. Next come a
' first rod count from lookup tables, the horizontal electrode resistance, the resistance left for
' the rods, and a final rod count with a spacing check. ComboBox36 picks a closed contour (index
' 0, two sides) or a single row (one length), and that choice steers every table and formula
' branch. The menu handlers only put preset coefficients into TextBox65 and TextBox66, while
' ComboBox350 switches the horizontal electrode between a strip and a round bar, changing both its
' default size and the R_g formula.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports Newtonsoft.Json
Imports System.Data.SqlServerCe

Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Inputs are converted with implicit String-to-Double conversion outside the calculation Try,
    ''' so a non-numeric entry throws into the outermost Catch and ends the handler with no message
    ''' and no labels updated.
    ''' </summary>
    Private Sub ToolStripButton41_Click(sender As Object, e As EventArgs) Handles ToolStripButton41.Click
        Try
            ' OCHIS is called before validation, so it runs even when a field is rejected below.
            OCHIS()

            ' Each check rejects only the exact text "" or "0"; text such as "0,0" or a negative
            ' number passes and reaches the formulas. Exit Sub inside this Try still leaves the
            ' whole handler.
            Try
                If TextBox60.Text = "" Or TextBox60.Text = "0" Then
                    MsgBox("Укажите нормируемое сопротивление растеканию тока в землю  (Rн)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox61.Text = "" Or TextBox61.Text = "0" Then
                    MsgBox("Укажите толщину верхнего слоя грунта (Н)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox62.Text = "" Or TextBox63.Text = "" Or TextBox62.Text = "0" Or TextBox63.Text = "0" Then
                    MsgBox("Укажите удельное сопротивление грунтов!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox64.Text = "" Or TextBox65.Text = "" Or TextBox70.Text = "" Or TextBox64.Text = "0" Or TextBox65.Text = "0" Or TextBox70.Text = "0" Then
                    MsgBox("Укажите параметры вертикального заземлителя!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox68.Text = "" Or TextBox68.Text = "0" Then
                    MsgBox("Укажите глубину заложения горизонтального заземлителя (t)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                ' The contour layout needs two side lengths (TextBox71 and TextBox69); the row
                ' layout needs only TextBox71.
                If ComboBox36.SelectedIndex = 0 Then
                    If TextBox71.Text = "" Or TextBox69.Text = "" Or TextBox71.Text = "0" Or TextBox69.Text = "0" Then
                        MsgBox("Укажите размеры контура!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Else
                    If TextBox71.Text = "" Or TextBox71.Text = "0" Then
                        MsgBox("Укажите длину контура!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                End If

                If TextBox67.Text = "" Or TextBox67.Text = "0" Then
                    MsgBox("Укажите размер горизонтального электрода (bг)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox66.Text = "" Or TextBox66.Text = "0" Then
                    MsgBox("Укажите климатический коэффициент (k2)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

            Catch ex As Exception

            End Try

            Dim Rn As Double = TextBox60.Text
            Dim H As Double = TextBox61.Text
            Dim P1 As Double = TextBox62.Text
            Dim P2 As Double = TextBox63.Text

            ' TextBox64 is scaled by 1/1000 before use, e.g. 16 becomes 0.016.
            Dim d As Double = TextBox64.Text / 1000
            Dim l As Double = TextBox70.Text
            Dim t As Double = TextBox65.Text
            Dim K1 As Double = TextBox68.Text
            Dim C As Double = TextBox71.Text
            ' C2 stays 0 for the row layout, so Lg later reduces to C.
            Dim C2 As Double = 0
            If ComboBox36.SelectedIndex = 0 Then
                C2 = TextBox69.Text
            End If

            ' Any exception in this block leaves the remaining result labels unchanged, shows the
            ' error and ends the handler before the toast.
            Try
                'Определяем расчётное удельное сопротивление грунта
                Dim Pp As Double = 0
                ' Blends the two layer resistivities P1 and P2 by how much of rod length l lies on
                ' each side of H. Example: P1=100, P2=50, l=5, H=2, K1=0.7 gives 25000/(370+65) ≈
                ' 57.47.
                Pp = P1 * P2 * l / (P1 * (l - H + K1) + P2 * (H - K1))

                'Определяем расчётное сопротивлений одиночного вертикального стержневого заземлителя
                Dim Rv As Double = 0
                ' With l=5 and K1=0.7, tc is 3.2. Because 4*tc-l equals l+4*K1, the second log
                ' argument below stays positive for positive inputs.
                Dim tc As Double = l / 2 + K1
                Label237.Text = ": где, tc - расстояние от поверхности земли до середины заземлителя (tc=" & Format(tc, "0.0") & ")"
                ' ComboBox35 index 2 replaces d with 0.95*d in the first log term; every other
                ' index uses d directly.
                If ComboBox35.SelectedIndex = 2 Then
                    Rv = t * 0.366 * Pp * (Log10(2 * l / (0.95 * d)) + 0.5 * Log10((4 * tc + l) / (4 * tc - l))) / l
                Else
                    ' Example: t=1.35, Pp=57.47, l=5, d=0.016, tc=3.2. log10(625)=2.796 plus
                    ' 0.5*log10(17.8/7.8)=0.179 gives 2.975, so Rv = 1.35*0.366*57.47*2.975/5 ≈
                    ' 16.89.
                    Rv = t * 0.366 * Pp * (Log10(2 * l / d) + 0.5 * Log10((4 * tc + l) / (4 * tc - l))) / l
                End If

                'Табличные
                Dim mm(10, 3) As Object
                ' Both arrays are declared 11x4, but only rows 0-4 are filled and read. Column 0
                ' holds a rod count and columns 1-3 hold coefficients; column 1-3 is later picked
                ' by n_b.
                Dim mm2(10, 3) As Object


                'Табличные значения коэффициентов использования вертикального заземлителя (заземлители размещены по контуру)
                Try
                    mm(0, 0) = 4 : mm(0, 1) = 0.69 : mm(0, 2) = 0.78 : mm(0, 3) = 0.85
                    mm(1, 0) = 6 : mm(1, 1) = 0.62 : mm(1, 2) = 0.73 : mm(1, 3) = 0.8
                    mm(2, 0) = 10 : mm(2, 1) = 0.55 : mm(2, 2) = 0.69 : mm(2, 3) = 0.76
                    mm(3, 0) = 20 : mm(3, 1) = 0.47 : mm(3, 2) = 0.64 : mm(3, 3) = 0.71
                    mm(4, 0) = 40 : mm(4, 1) = 0.41 : mm(4, 2) = 0.58 : mm(4, 3) = 0.67

                    'Табличные значения коэффициентов использования вертикального заземлителя (заземлители размещены в ряд)
                    mm2(0, 0) = 2 : mm2(0, 1) = 0.86 : mm2(0, 2) = 0.91 : mm2(0, 3) = 0.94
                    mm2(1, 0) = 3 : mm2(1, 1) = 0.78 : mm2(1, 2) = 0.87 : mm2(1, 3) = 0.91
                    mm2(2, 0) = 5 : mm2(2, 1) = 0.7 : mm2(2, 2) = 0.81 : mm2(2, 3) = 0.87
                    mm2(3, 0) = 10 : mm2(3, 1) = 0.59 : mm2(3, 2) = 0.75 : mm2(3, 3) = 0.81
                    mm2(4, 0) = 15 : mm2(4, 1) = 0.54 : mm2(4, 2) = 0.71 : mm2(4, 3) = 0.78
                Catch ex As Exception

                End Try


                'Определяем количество вертикальных стержней заземлителей
                Dim n As Double = 0
                ' These defaults, and nb=1, survive only when no table row passes any test below.
                If ComboBox36.SelectedIndex = 0 Then
                    n = 4
                Else
                    n = 1
                End If
                Dim nb As Double = 1
                Try
                    If ComboBox36.SelectedIndex = 0 Then
                        ' Scans column 1, then 2, then 3, taking the first row whose
                        ' count*coefficient*Rn exceeds Rv; GoTo ely skips the later scans after a
                        ' match. Example (contour, Rn=4, Rv=16.89): row 0 gives 11.04 and row 1
                        ' gives 14.88, but row 2 gives 10*0.55*4=22, so n=10 and nb=0.55.
                        For j As Integer = 0 To 4
                            If (mm(j, 0) * mm(j, 1)) * Rn > Rv Then
                                n = mm(j, 0)
                                nb = mm(j, 1)
                                GoTo ely
                            End If
                        Next
                        For j As Integer = 0 To 4
                            If (mm(j, 0) * mm(j, 2)) * Rn > Rv Then
                                n = mm(j, 0)
                                nb = mm(j, 2)
                                GoTo ely
                            End If
                        Next
                        For j As Integer = 0 To 4
                            If (mm(j, 0) * mm(j, 3)) * Rn > Rv Then
                                n = mm(j, 0)
                                nb = mm(j, 3)
                                Exit For
                            End If
                        Next
                    Else
                        ' Runs the same three-pass scan on the row-layout table mm2.
                        For j As Integer = 0 To 4
                            If (mm2(j, 0) * mm2(j, 1)) * Rn > Rv Then
                                n = mm2(j, 0)
                                nb = mm2(j, 1)
                                GoTo ely
                            End If
                        Next
                        For j As Integer = 0 To 4
                            If (mm2(j, 0) * mm2(j, 2)) * Rn > Rv Then
                                n = mm2(j, 0)
                                nb = mm2(j, 2)
                                GoTo ely
                            End If
                        Next
                        For j As Integer = 0 To 4
                            If (mm2(j, 0) * mm2(j, 3)) * Rn > Rv Then
                                n = mm2(j, 0)
                                nb = mm2(j, 3)
                                Exit For
                            End If
                        Next
                    End If
' Label239 and Label240 show this first estimate; nb may be replaced later, and Label249 shows the
' final value.
ely:

                    Label239.Text = n
                    Label239.Visible = True
                    Label240.Text = ": где, nв - коэффициент использования вертикальных заземлителей (nв=" & nb & ")"
                Catch ex As Exception

                End Try

                'Определяем ориентировочное сопротивление растеканию тока одиночного горизонтального заземлителя
                Dim Lg As Double = 0
                Dim d2 As Double = 0
                ' at multiplies R_g below; TextBox67 gets the same 1/1000 scaling as d.
                Dim at As Double = TextBox66.Text
                d2 = TextBox67.Text / 1000

                'Определяем длину горизонтального заземлителя в расчётном контуре
                If ComboBox36.SelectedIndex = 0 Then
                    ' The contour length is the rectangle perimeter, e.g. C=10 and C2=5 give
                    ' Lg=30.
                    Lg = 2 * (C + C2)
                Else
                    Lg = C
                End If

                'Табличные значения коэффициентов использования горизонтального заземлителя
                Dim mmg(10, 3) As Object
                Dim mmg2(10, 3) As Object

                Try
                    mmg(0, 0) = 4 : mmg(0, 1) = 0.45 : mmg(0, 2) = 0.55 : mmg(0, 3) = 0.65
                    mmg(1, 0) = 5 : mmg(1, 1) = 0.4 : mmg(1, 2) = 0.48 : mmg(1, 3) = 0.64
                    mmg(2, 0) = 8 : mmg(2, 1) = 0.36 : mmg(2, 2) = 0.43 : mmg(2, 3) = 0.6
                    mmg(3, 0) = 10 : mmg(3, 1) = 0.34 : mmg(3, 2) = 0.4 : mmg(3, 3) = 0.56
                    mmg(4, 0) = 20 : mmg(4, 1) = 0.27 : mmg(4, 2) = 0.32 : mmg(4, 3) = 0.45


                    mmg2(0, 0) = 4 : mmg2(0, 1) = 0.77 : mmg2(0, 2) = 0.89 : mmg2(0, 3) = 0.92
                    mmg2(1, 0) = 5 : mmg2(1, 1) = 0.74 : mmg2(1, 2) = 0.86 : mmg2(1, 3) = 0.9
                    mmg2(2, 0) = 8 : mmg2(2, 1) = 0.67 : mmg2(2, 2) = 0.79 : mmg2(2, 3) = 0.85
                    mmg2(3, 0) = 10 : mmg2(3, 1) = 0.62 : mmg2(3, 2) = 0.75 : mmg2(3, 3) = 0.82
                    mmg2(4, 0) = 20 : mmg2(4, 1) = 0.42 : mmg2(4, 2) = 0.56 : mmg2(4, 3) = 0.68
                Catch ex As Exception

                End Try

                'Определяем количество вертикальных стрежней
                Dim n_b As Integer = Lg / n / l
                ' n_b is Lg/n/l converted to Integer, which rounds to nearest with halves to even.
                ' 30/10/5=0.6 becomes 1, while any ratio below 0.5 becomes 0 and is raised to 1
                ' here.
                If n_b = 0 Then n_b = 1
                ' 0.77 is kept when n falls outside every band below, e.g. n of 40 or more for a
                ' contour, or n below 2 or 20 and up for a row.
                Dim n_g As Double = 0.77

                Try
                    If ComboBox36.SelectedIndex = 0 Then
                        'Коэффициент использования горизонтального заземлителя (заземлители размещены по контуру)
                        If n_b = 1 Then
                            If n >= 4 And n < 6 Then n_g = 0.45
                            If n >= 6 And n < 10 Then n_g = 0.4
                            If n >= 10 And n < 20 Then n_g = 0.34
                            If n >= 20 And n < 40 Then n_g = 0.27
                        End If
                        If n_b = 2 Then
                            If n >= 4 And n < 6 Then n_g = 0.55
                            If n >= 6 And n < 10 Then n_g = 0.48
                            If n >= 10 And n < 20 Then n_g = 0.4
                            If n >= 20 And n < 40 Then n_g = 0.32
                        End If
                        If n_b >= 3 Then
                            If n >= 4 And n < 6 Then n_g = 0.7
                            If n >= 6 And n < 10 Then n_g = 0.64
                            If n >= 10 And n < 20 Then n_g = 0.56
                            If n >= 20 And n < 40 Then n_g = 0.45
                        End If
                    Else
                        'Коэффициент использования горизонтального заземлителя (заземлители размещены в ряд)
                        If n_b = 1 Then
                            If n >= 2 And n < 4 Then n_g = 0.85
                            If n >= 4 And n < 6 Then n_g = 0.77
                            If n >= 6 And n < 10 Then n_g = 0.72
                            If n >= 10 And n < 20 Then n_g = 0.62
                        End If
                        If n_b = 2 Then
                            If n >= 2 And n < 4 Then n_g = 0.94
                            If n >= 4 And n < 6 Then n_g = 0.89
                            If n >= 6 And n < 10 Then n_g = 0.84
                            If n >= 10 And n < 20 Then n_g = 0.75
                        End If
                        If n_b >= 3 Then
                            If n >= 2 And n < 4 Then n_g = 0.96
                            If n >= 4 And n < 6 Then n_g = 0.92
                            If n >= 6 And n < 10 Then n_g = 0.88
                            If n >= 10 And n < 20 Then n_g = 0.82
                        End If
                    End If

                    ' These labels update only if the branch above raises nothing; an exception
                    ' skips them silently.
                    Label244.Text = ": где, Lг - длина горизонтального заземлителя (Lг=" & Lg & ")"
                    Label244.Visible = True
                    Label245.Text = "nг = " & n_g
                    Label245.Visible = True
                Catch ex As Exception

                End Try

                'Определяем сопротивление растеканию тока в землю
                Dim R_g As Double = 0
                ' Index 0 puts 2*Lg² inside the log and other indexes use Lg²; both divide by
                ' Lg*n_g. Example: at=2.25, Pp=57.47, Lg=30, K1=0.7, d2=0.05 gives
                ' log10(1800/0.035)=4.711, so R_g ≈ 0.366*2.25*57.47*4.711/(30*0.34) ≈ 21.86.
                If ComboBox350.SelectedIndex = 0 Then
                    R_g = 0.366 * at * Pp * Log10(2 * Lg * Lg / (K1 * d2)) / (Lg * n_g)
                Else
                    R_g = 0.366 * at * Pp * Log10(Lg * Lg / (K1 * d2)) / (Lg * n_g)
                End If
                Label242.Text = Format(R_g, "0.00") & " Ом"
                Label242.Visible = True

                'Определяем сопротивление заземлителей, вычисленное по сопротивлению вертикального заземлителя
                Dim R_in As Double = 0
                ' Solves R_g*R_in/(R_g+R_in)=Rn for R_in, so the rods in parallel with the
                ' horizontal electrode reach Rn: 21.86*4/17.86 ≈ 4.90. R_g below Rn gives a
                ' negative result, and R_g equal to Rn gives Double Infinity.
                R_in = R_g * Rn / (R_g - Rn)
                Label247.Text = Format(R_in, "0.00") & " Ом"
                Label247.Visible = True

                'Определяем количество заземлителей
                Dim n_i As Double = 1
                Try

                    ' Clamping to 3 keeps n_b a valid coefficient column (1 to 3); it is already
                    ' at least 1.
                    If n_b > 3 Then
                        n_b = 3
                    End If
                    If ComboBox36.SelectedIndex = 0 Then
                        ' Only a new nb is chosen here, from column n_b, testing against R_in
                        ' instead of Rn; if no row passes, nb keeps its value from the first scan.
                        ' Example: R_in=4.90 and Rv=16.89 give 13.5 at row 0 but 6*0.62*4.90=18.2
                        ' at row 1, so nb=0.62.
                        For j As Integer = 0 To 4
                            If (mm(j, 0) * mm(j, n_b)) * R_in > Rv Then
                                nb = mm(j, n_b)
                                Exit For
                            End If
                        Next
                    Else
                        For j As Integer = 0 To 4
                            If (mm2(j, 0) * mm2(j, n_b)) * R_in > Rv Then
                                nb = mm2(j, n_b)
                                Exit For
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try

                ' The rod count is Rv/(R_in*nb) rounded up, and Abs turns a negative R_in into a
                ' positive count. Example: 16.89/(4.90*0.62)=5.56 becomes 6.
                n_i = Abs(Rv / (R_in * nb))
                If Not n_i = Int(n_i) Then n_i = Int(n_i) + 1

                'Проверяем расстояние между вертикальными заземлителями
                Try
                    Dim alp As Double = 0
                    ' A closed contour has as many gaps as rods and a row has one fewer. Example:
                    ' 30/6=5 is not below l=5, so no warning shows. A row with n_i=1 divides by
                    ' zero, giving Double Infinity, so no warning shows either.
                    If ComboBox36.SelectedIndex = 0 Then
                        alp = Lg / n_i
                    Else
                        alp = Lg / (n_i - 1)
                    End If
                    If alp < l Then Label250.Visible = True
                Catch ex As Exception

                End Try

                Label248.Text = n_i
                Label249.Text = ": где, nв = " & nb
                Label248.Visible = True
                Label249.Visible = True

                Label232.Text = Format(Pp, "0.00") & " Ом·м"
                Label232.Visible = True

                Label236.Text = Format(Rv, "0.00") & " Ом"
                Label236.Visible = True
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try


            Try
                Dim toast As New ToastForm(rng.Next(2000, 2000), "РАСЧЕТ выполнен!!!") With {
                  .Height = rng.Next(100, 100)
                }
                toast.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows a fixed information message and nothing else.
    ''' </summary>
    Private Sub ToolStripButton42_Click(sender As Object, e As EventArgs) Handles ToolStripButton42.Click
        Try
            MsgBox("ПЕРСПЕКТИВА!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Items 32-39 each write one preset into TextBox65, the multiplier t in the Rv formula. The
    ''' comma decimals are converted later using the current culture.
    ''' </summary>
    Private Sub ToolStripMenuItem32_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem32.Click
        Try
            TextBox65.Text = "1,9"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem33_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem33.Click
        Try
            TextBox65.Text = "1,35"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem34_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem34.Click
        Try
            TextBox65.Text = "1,65"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem35_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem35.Click
        Try
            TextBox65.Text = "1,25"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click
        Try
            TextBox65.Text = "1,5"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem37_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem37.Click
        Try
            TextBox65.Text = "1,15"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem38_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem38.Click
        Try
            TextBox65.Text = "1,3"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem39_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem39.Click
        Try
            TextBox65.Text = "1,1"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Items 40-43 each write one preset into TextBox66, which is read as at, the multiplier in
    ''' R_g.
    ''' </summary>
    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click
        Try
            TextBox66.Text = "5,75"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem41_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem41.Click
        Try
            TextBox66.Text = "4,0"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click
        Try
            TextBox66.Text = "2,25"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem43_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem43.Click
        Try
            TextBox66.Text = "1,75"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Index 0 selects a strip with default width 50, and other indexes select a round bar with
    ''' default 10. Both values become d2 after 1/1000 scaling (0.05 or 0.01), and the same index
    ''' picks the R_g formula.
    ''' </summary>
    Private Sub ComboBox350_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox350.SelectedIndexChanged
        Try
            If ComboBox350.SelectedIndex = 0 Then
                PictureBox68.Visible = True
                PictureBox71.Visible = False
                Label225.Text = "Ширина соединительной полосы, bг:"
                TextBox67.Text = "50"
            Else
                PictureBox68.Visible = False
                PictureBox71.Visible = True
                Label225.Text = "Диаметр стального электрода, dг:"
                TextBox67.Text = "10"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cancelling Selecting for index 1 keeps that tab from becoming selected; every other tab
    ''' selects normally.
    ''' </summary>
    Private Sub TabControl9_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl9.Selecting
        If e.TabPageIndex = 1 Then
            e.Cancel = True
        End If
    End Sub
End Class

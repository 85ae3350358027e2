' Runs a strength check of an overhead-line support when a toolbar button is clicked. It first
' compares four computed fitting loads, read back from labels, against the ratings of the chosen
' supporting and tension fittings. It then computes the pole's bending moment twice: once for an
' icing case at reduced wind and once for an extreme-wind case without ice. Each case compares the
' moment with the pole's allowed moment. Inputs come from text boxes, combo boxes, the parameter
' grid DataGridView14, the wire list DataGridView8 with its geometry in DataGridView50 and
' DataGridView51, and the per-wire strings in MASPROVOD. Results go to labels, pass/fail picture
' boxes, the per-position arrays masf, masf1, masgor, masver, masgor1 and masver1, and combo boxes
' of wire names, and three pass flags choose the closing message.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ' Pass flags, each set to 1 only when its check succeeds: PROVODV for the fittings,
        ' STOIKAV for the pole under icing, STOIKAH for the pole under extreme wind. The block at
        ' the end reads them, so a check that throws or exits early leaves its flag at 0.
        Dim PROVODV, STOIKAV, STOIKAH As Double
        PROVODV = 0
        STOIKAV = 0
        STOIKAH = 0

        'моё
        Try
            ' Both fitting ratings must be present before anything else runs. An empty box shows a
            ' message, focuses the box and leaves the whole handler, so neither pole case is
            ' computed.
            If TextBox24.Text = "" Then
                MsgBox("Выбери поддерживающую арматуру!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                TextBox24.Focus()
                Exit Sub
            End If
            If TextBox33.Text = "" Then
                MsgBox("Выбери натяжную арматуру!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                TextBox33.Focus()
                Exit Sub
            End If
            ' The load labels hold text such as " = 850 Н". Stripping " Н" and " = " leaves a
            ' number for CDbl. Example: 850 against a rating of 1000 gives 850 ≤ 1000, so
            ' PictureBox8 (pass) is shown and PictureBox10 is hidden.
            If CDbl(Label64.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) Then
                PictureBox8.Visible = True
                PictureBox10.Visible = False
            Else
                PictureBox8.Visible = False
                PictureBox10.Visible = True
            End If
            ' Label65 is also checked against the supporting-fitting rating in TextBox24.
            If CDbl(Label65.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) Then
                PictureBox13.Visible = True
                PictureBox12.Visible = False
            Else
                PictureBox13.Visible = False
                PictureBox12.Visible = True
            End If
            ' Label67 and Label66 below are checked against the tension-fitting rating in
            ' TextBox33.
            If CDbl(Label67.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) Then
                PictureBox15.Visible = True
                PictureBox14.Visible = False
            Else
                PictureBox15.Visible = False
                PictureBox14.Visible = True
            End If
            If CDbl(Label66.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) Then
                PictureBox11.Visible = True
                PictureBox9.Visible = False
            Else
                PictureBox11.Visible = False
                PictureBox9.Visible = True
            End If
            ' All four comparisons are repeated, and PROVODV is set only when every one holds. If
            ' any label fails to parse, control jumps to the empty Catch: PROVODV stays 0 and only
            ' the pictures set before the failure are updated.
            If CDbl(Label64.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) And CDbl(Label65.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) And CDbl(Label67.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) And CDbl(Label66.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) Then
                Label63.Text = "УСЛОВИЯ ВЫПОЛНЯЮТСЯ!!!"
                Label63.ForeColor = Color.Green
                PROVODV = 1
            Else
                Label63.Text = "УСЛОВИЯ НЕ ВЫПОЛНЯЮТСЯ!!!"
                Label63.ForeColor = Color.Red
            End If
        Catch ex As Exception

        End Try
        'стойка воздушной части
        Try
            ' Working values for the pole calculation, reset on every click.
            Dim QO5, K1, WIND_Q, Hn, Fp, Cx, K, N5O5, G, N, GO5, GAMS, Qp, GGR, GPROV, QT, F, SIGMA As Double
            Dim OMEGA, Konel, GAM, KF, DIP, KOEF1, KOEF2, HNAD, ZO, MST, GIP, MVER, MOBS, F1, HCS As Double
            Dim T4, BET, HcimV, DS, HCSV, MOBSS, GST, MFYNAMIC, MGST As Double
            QO5 = 0
            K1 = 0
            WIND_Q = 0
            Hn = 0
            Fp = 0
            Cx = 0
            K = 0
            N5O5 = 0
            G = 0
            N = 0
            GO5 = 0
            GAMS = 0
            Qp = 0
            GGR = 0
            GPROV = 0
            QT = 0
            F = 0
            SIGMA = 0
            ' OMEGA is the only value that starts non-zero. It multiplies the ice-weight term GGR,
            ' and together with the 0.001 factor it appears as 0,0009 in the displayed ice
            ' formula.
            OMEGA = 0.9
            Konel = 0
            GAM = 0
            KF = 0
            DIP = 0
            KOEF1 = 0
            KOEF2 = 0
            HNAD = 0
            ZO = 0
            MST = 0
            GIP = 0
            MVER = 0
            MOBS = 0
            F1 = 0
            HCS = 0
            T4 = 0
            BET = 0
            HcimV = 0
            DS = 0
            HCSV = 0
            MOBSS = 0
            GST = 0
            MFYNAMIC = 0
            MGST = 0

            ' The wire-name combo boxes are emptied so that each click refills them instead of
            ' adding duplicate names.
            ComboBox15.Items.Clear()
            ComboBox16.Items.Clear()
            ComboBox17.Items.Clear()
            ComboBox18.Items.Clear()
            ComboBox19.Items.Clear()
            ComboBox23.Items.Clear()

            ' Clears slots 0 to 100 of the per-position arrays. Both passes write one slot per
            ' wire position in order, so those slots hold only the current calculation.
            For u As Integer = 0 To 100
                masf(u) = 0
                masf1(u) = 0
                For p As Integer = 0 To 1
                    masgor(u, p) = ""
                    masver(u, p) = ""
                    masgor1(u, p) = ""
                    masver1(u, p) = ""
                Next
            Next
            Try
                '------------------------------------ОСНОВНЫЕ ИСХОДНЫЕ ДАННЫЕ-----------------------------------
                'ветровое давление
                If TextBox5.Text = "" Then
                    If TextBox4.Text = "" Then
                        MsgBox("Заполни ветровое давление или скорость ветра!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        TextBox5.Focus()
                        Exit Sub
                    Else
                        WIND_Q = TextBox4.Text * TextBox4.Text / 1.6
                    End If
                Else
                    WIND_Q = TextBox5.Text
                End If
            Catch ex As Exception

            End Try
            '----------------------для проверки арматуры по стойке-----------------------------
            Try
                ' The icing case uses a quarter of the wind pressure, with a floor of 200.
                ' Example: WIND_Q 500 gives 125, which is raised to 200; WIND_Q 1000 gives 250.
                Hn = WIND_Q / 4
                If Hn < 200 Then Hn = 200
            Catch ex As Exception

            End Try
            'тип местности
            Try
                ' Terrain type sets K1 by index: 0 gives 1, 1 gives 0.65, 2 gives 0.4. Any other
                ' index leaves K1 at 0, which zeroes every wind load below.
                If ComboBox1.Text = "" Then
                    MsgBox("Заполни тип местности!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If ComboBox1.SelectedIndex = 0 Then K1 = 1
                If ComboBox1.SelectedIndex = 1 Then K1 = 0.65
                If ComboBox1.SelectedIndex = 2 Then K1 = 0.4
            Catch ex As Exception

            End Try
            'площадь проекции
            Try
                ' Projection area is read from column 1, row 13 of the parameter grid.
                ' Replace(".", ",") turns a point decimal into a comma so that the implicit
                ' conversion parses it under a comma-decimal culture. Unlike most reads here, this
                ' Catch also reports and exits. Elsewhere an empty Catch leaves the value at 0 and
                ' continues.
                If DataGridView14.Item(1, 13).Value = "" Then
                    MsgBox("Заполни площадь проекции!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    Fp = DataGridView14.Item(1, 13).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception
                MsgBox("Заполни площадь проекции!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            'аэродинамический коэффициент опоры
            Try
                If DataGridView14.Item(1, 14).Value = "" Then
                    MsgBox("Заполни аэродинамический коэффициент опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' Aerodynamic coefficient of the pole, row 14. It multiplies the wind load on
                    ' the pole body in both cases.
                    Cx = DataGridView14.Item(1, 14).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            'vipolnenie
            Try
                ' ComboBox14's index picks K, the fraction added to the pole's wind load as N5O5.
                ' Index 5 gives 0, so GO5 then uses QO5 alone.
                If ComboBox14.SelectedIndex = 0 Then K = 0.8
                If ComboBox14.SelectedIndex = 1 Then K = 0.5
                If ComboBox14.SelectedIndex = 2 Then K = 0.6
                If ComboBox14.SelectedIndex = 3 Then K = 0.5
                If ComboBox14.SelectedIndex = 4 Then K = 0.6
                If ComboBox14.SelectedIndex = 5 Then K = 0
            Catch ex As Exception

            End Try
            'puyu
            Try
                ' Rows 5 and 4 of the parameter grid give G and N. Both multiply the pole wind
                ' load GO5 and the ice weight GGR.
                If DataGridView14.Item(1, 5).Value = "" Or DataGridView14.Item(1, 4).Value = "" Then
                    MsgBox("Заполни коэффициенты ПУЭ п.2.5.54!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    G = DataGridView14.Item(1, 5).Value.ToString.Replace(".", ",")
                    N = DataGridView14.Item(1, 4).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            'коэффициент надежности по ветровой нагрузке puy
            Try
                ' GAMS is the wind reliability factor. It multiplies GO5 in both cases.
                If TextBox21.Text = "" Then
                    MsgBox("Заполни коэффициент надежности по ветровой нагрузке ПУЭ п.2.5.63!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    GAMS = TextBox21.Text.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            'Толщина стенки гололеда
            Try
                ' Ice wall thickness SIGMA widens the wire in the ice-weight and iced-wind
                ' formulas. The first tab is selected before focusing so that the box is visible.
                If TextBox6.Text = "" Then
                    MsgBox("Заполни толщину стенки льда!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    TabControl6.SelectedIndex = 0
                    TextBox6.Focus()
                    Exit Sub
                Else
                    SIGMA = TextBox6.Text.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            ' Table of (wind pressure, coefficient) pairs. The loop below interpolates Konel
            ' linearly between neighbouring rows. The values are comma-decimal strings converted
            ' implicitly.
            Dim arry7 As String(,) = New String(,) {{"200", "1"}, {"240", "0,94"}, {"280", "0,88"}, {"300", "0,85"}, {"320", "0,83"}, {"360", "0,8"}, {"400", "0,76"}, {"500", "0,71"}, {"580", "0,70"}}
            Try
                Dim H As Double = 0
                ' H is derived exactly as WIND_Q was. When both boxes are empty, this path also
                ' clears the result grids and trims DataGridView15 before leaving.
                If TextBox5.Text = "" Then
                    If TextBox4.Text = "" Then
                        MsgBox("Заполни ветровое давление или скорость ветра!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        TextBox5.Focus()
                        TabControl6.SelectedIndex = 0
                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()
                        DataGridView15.Rows.Clear()
                        Try
                            Dim clcmn1 As Integer = DataGridView15.Columns.Count - 1
                            For colIdx As Integer = 1 To clcmn1
                                DataGridView15.Columns.RemoveAt(colIdx)
                                ' Resetting colIdx to 0 makes Next bring it back to 1, so column 1
                                ' is removed repeatedly until only the first column remains.
                                colIdx = 0
                                If DataGridView15.Columns.Count = 1 Then Exit For
                            Next
                        Catch ex As Exception

                        End Try
                        Exit Sub
                    Else
                        H = TextBox4.Text * TextBox4.Text / 1.6
                    End If
                Else
                    H = TextBox5.Text
                End If
                'price high Konstruktiv element 
                For i As Integer = 0 To arry7.GetUpperBound(0)
                    Dim hCur As Double = arry7(i, 0)
                    If i = 0 And H < hCur Then
                        Konel = arry7(i, 1)
                        Exit For
                    ElseIf i <> 0 And H <= hCur Then
                        Dim hPrev As Double = arry7(i - 1, 0)
                        Konel = arry7(i, 1) + (H - hCur) * (arry7(i - 1, 1) - arry7(i, 1)) / (hPrev - hCur)
                        Exit For
                    ElseIf i = arry7.GetUpperBound(0) And H >= hCur Then
                        Konel = arry7(i, 1)
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            ' Same interpolation over span length to get GAM. Below 50 it is 1,2, and at 250 or
            ' more it is 1. Example: span 120 stops at row 150: 1,05 +
            ' (120−150)·(1,1−1,05)/(100−150) = 1,08.
            Dim arry6 As String(,) = New String(,) {{"50", "1,2"}, {"100", "1,1"}, {"150", "1,05"}, {"250", "1"}}
            Try
                Dim LP As Double = 0
                ' The span is converted before its emptiness check below. Empty text throws into
                ' the empty Catch, leaving GAM at 0, and the check that follows then exits.
                LP = TextBox32.Text
                For jk As Integer = 0 To arry6.GetUpperBound(0)
                    Dim ch As Double = arry6(jk, 0)
                    If jk = 0 And LP < ch Then
                        GAM = arry6(jk, 1)
                        Exit For
                    ElseIf jk <> 0 And LP <= ch Then
                        Dim md As Double = arry6(jk - 1, 0)
                        GAM = arry6(jk, 1) + (LP - ch) * (arry6(jk - 1, 1) - arry6(jk, 1)) / (md - ch)
                        Exit For
                    ElseIf jk = arry6.GetUpperBound(0) And LP >= ch Then
                        GAM = arry6(jk, 1)
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            'дляпрослетаветрового
            Try
                If TextBox32.Text = "" Then
                    MsgBox("Заполни длину пролета (ветрового)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            'коэффициент условий работы ПУЭ п.2.5.65
            Try
                ' Only the presence of TextBox29 is checked here. Its value is read later as KUSL
                ' inside the ice-weight formula.
                If TextBox29.Text = "" Then
                    MsgBox("Заполни коэффициент условий работы ПУЭ п.2.5.65!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            'высота надземной части опоры
            Try
                If DataGridView14.Item(1, 10).Value = "" Then
                    MsgBox("Заполни высоту надземной части опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' Above-ground height HNAD places the pole's own wind load at mid-height, as
                    ' GO5 · HNAD / 2.
                    HNAD = DataGridView14.Item(1, 10).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            '------------------------------------РАСЧЕТ МОМЕНТОВ СТОЙКИ-----------------------------------------
            'проверка заполненности таблиц
            Try
                ' Clearing the current cell ends any cell edit in the geometry grids before their
                ' values are read.
                DataGridView50.ClearSelection()
                DataGridView50.CurrentCell = Nothing
                DataGridView51.ClearSelection()
                DataGridView51.CurrentCell = Nothing
                ' Each wire row in DataGridView8 is matched by its column-3 key against column 3
                ' of DataGridView50 and column 0 of DataGridView51. The first match in each grid
                ' must have both geometry cells filled, and a wire found in neither grid stops the
                ' calculation with the same message.
                For l As Integer = 0 To DataGridView8.RowCount - 1
                    Dim u3 As String = ""
                    u3 = DataGridView8(3, l).Value
                    Dim trgg As Integer = 0
                    For jg As Integer = 0 To DataGridView50.Rows.Count - 1
                        If u3 = DataGridView50.Item(3, jg).Value Then
                            If DataGridView50.Item(1, jg).Value = "" Or DataGridView50.Item(2, jg).Value = "" Then
                                MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            trgg = 1
                            Exit For
                        End If
                    Next
                    For jg As Integer = 0 To DataGridView51.Rows.Count - 1
                        If u3 = DataGridView51.Item(0, jg).Value Then
                            If DataGridView51.Item(2, jg).Value = "" Or DataGridView51.Item(3, jg).Value = "" Then
                                MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            trgg = 1
                            Exit For
                        End If
                    Next
                    If trgg = 0 Then
                        MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
            Catch ex As Exception

            End Try


            'кривизна в опорном сечении
            Try
                If DataGridView14.Item(1, 15).Value = "" Then
                    MsgBox("Заполни кривизну в опорном сечении!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' Curvature T4 and rotation BET below feed the deflection formula used for
                    ' masf, masf1 and HCSV.
                    T4 = DataGridView14.Item(1, 15).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            'угол поворота стойки в заделке
            Try
                If DataGridView14.Item(1, 16).Value = "" Then
                    MsgBox("Заполни угол поворота стойки в заделке!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    BET = DataGridView14.Item(1, 16).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            'высота центра тяжести стойки
            Try
                If DataGridView14.Item(1, 17).Value = "" Then
                    MsgBox("Заполни высоту центра тяжести стойки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' HcimV is the pole's centre-of-gravity height. Its deflection HCSV is
                    ' weighted by the pole weight in MOBSS.
                    HcimV = DataGridView14.Item(1, 17).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            'глубина заделки стойки
            Try
                If DataGridView14.Item(1, 11).Value = "" Then
                    MsgBox("Заполни глубину заделки стойки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' Embedment depth DS enters the deflection formula as a rotation lever of ZO +
                    ' 2·DS/3.
                    DS = DataGridView14.Item(1, 11).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            'масса стойки в надземной части
            Try
                If DataGridView14.Item(1, 18).Value = "" Then
                    MsgBox("Заполни массу надземной части стойки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' GST is converted to weight as GST · 9.81 in MOBSS.
                    GST = DataGridView14.Item(1, 18).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView14.Item(1, 9).Value = "" Then
                    MsgBox("Заполни максимальный изгибающий момент стойки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' The allowed moment MGST is compared later as MGST · 1000 against the
                    ' computed moment.
                    MGST = DataGridView14.Item(1, 9).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try
            '----------------------------------------------расчет гололедных нагрузок-------------------------------
            Dim MGOR As Double = 0
            ' Running totals over all wire positions: MGOR is the horizontal moment, OK5 the
            ' horizontal force, and MFVER the extra moment from vertical loads acting at the
            ' deflected positions.
            Dim OK5 As Double = 0
            Dim MFVER As Double = 0
            Try
                ' Wind load on the pole body at the icing pressure Hn. Example: K1 1, Hn 200, Cx
                ' 0,7, Fp 2 give QO5 280. K 0,5 adds 140, and with N 1, G 1 and GAMS 1,1 this
                ' gives GO5 = 420 · 1,1 = 462.
                QO5 = K1 * Hn * Cx * Fp
                N5O5 = K * QO5
                GO5 = (QO5 + N5O5) * N * G * GAMS

                Try
                    'prohod 1
                    Dim globprohgol1 As Integer = 0
                    ' The first pass computes forces and moments per wire position and counts
                    ' positions in globprohgol1.
                    For z1 As Integer = 0 To DataGridView8.RowCount - 1
                        ' Holds up to three positions of the current wire as name, height in m and
                        ' arm in m. A fourth match throws inside the inner Try and is swallowed,
                        ' so the first three are kept.
                        Dim arr As String(,) = New String(2, 2) {}
                        Dim l As Integer = 0
                        Dim u3 As String = ""
                        u3 = DataGridView8(3, z1).Value
                        Try
                            For jg As Integer = 0 To DataGridView50.Rows.Count - 1
                                If u3 = DataGridView50.Item(3, jg).Value Then
                                    arr(l, 0) = DataGridView8(0, z1).Value
                                    ' Height is the level in TextBox20 plus the grid offset
                                    ' divided by 1000, and the arm is also divided by 1000.
                                    ' Example: level 9 and offset 500 give 9,5.
                                    arr(l, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView50.Item(1, jg).Value) / 1000
                                    arr(l, 2) = CDbl(DataGridView50.Item(2, jg).Value) / 1000
                                    l += 1
                                End If
                            Next
                            For jg As Integer = 0 To DataGridView51.Rows.Count - 1
                                If u3 = DataGridView51.Item(0, jg).Value Then
                                    arr(l, 0) = DataGridView8(0, z1).Value
                                    arr(l, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView51.Item(2, jg).Value) / 1000
                                    arr(l, 2) = CDbl(DataGridView51.Item(3, jg).Value) / 1000
                                    l += 1
                                End If
                            Next
                            ' A wire with exactly three positions is treated as three phases, and
                            ' its names get " (ф.1)" to " (ф.3)".
                            If l = 3 Then
                                For p As Integer = 0 To 2
                                    arr(p, 0) = arr(p, 0) & " (ф." & p + 1 & ")"
                                Next
                            End If
                        Catch ex As InvalidCastException
                            MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        Catch ex As Exception
                        End Try
                        For u As Integer = 0 To l - 1
                            ComboBox15.Items.Add(arr(u, 0))
                            ComboBox16.Items.Add(arr(u, 0))
                            ComboBox17.Items.Add(arr(u, 0))
                            ' MASPROVOD is indexed by the wire's row and split on "^". The first
                            ' field becomes MASSA and the second lpr, which is used as the wire
                            ' size in the ice and wind formulas and in the 20 threshold for KF.
                            Dim masprovp As String() = MASPROVOD(z1).Split("^"c)
                            Dim MASSA As Double = masprovp(0)
                            ZO = arr(u, 1)
                            GIP = arr(u, 2)
                            Qp = 9.81 * MASSA / 1000
                            Dim lpr As Double = masprovp(1)
                            Dim ZpF As Integer = 1
                            Dim ZpP As Integer = 1
                            Dim PLOTN As Double = DataGridView14.Item(1, 6).Value.ToString.Replace(".", ",")
                            Dim KUSL As Double = TextBox29.Text.Replace(".", ",")
                            ' Ice weight per unit length is π · OMEGA · SIGMA · (lpr + SIGMA) ·
                            ' 9.81 · 0.001 · N · G · PLOTN · KUSL, with both Zp factors fixed at
                            ' 1. It is added to the wire's own weight Qp to give GPROV.
                            GGR = 3.141592653589793 * OMEGA * SIGMA * ZpF * ZpP * (lpr + ZpF * ZpP * SIGMA) * 9.81 * 0.001 * N * G * PLOTN * KUSL
                            GPROV = Qp + GGR
                            ' KF depends on PROEKT and, for values 2 and 3, on lpr ≥ 20 or the
                            ' wire's name. A PROEKT outside 1 to 3 leaves KF at its previous
                            ' value, which starts at 0.
                            If PROEKT = 1 Then KF = 1.1
                            If PROEKT = 2 Then
                                If lpr >= 20 Then
                                    KF = 1.1
                                Else
                                    KF = 1.2
                                End If
                            End If
                            If PROEKT = 3 Then
                                If DataGridView8(0, z1).Value.ToString.Contains("TELREVAN-1") Or DataGridView8(0, z1).Value.ToString.Contains("TELREVAN-2") Or DataGridView8(0, z1).Value.ToString.Contains("TELREVAN-4") Then
                                    KF = 1.1
                                Else
                                    If lpr >= 20 Then
                                        KF = 1.1
                                    Else
                                        KF = 1.2
                                    End If
                                End If
                            End If
                            DIP = DataGridView14.Item(1, 3).Value.ToString.Replace(".", ",")
                            KOEF2 = DataGridView14.Item(1, 2).Value.ToString.Replace(".", ",")
                            KOEF1 = DataGridView14.Item(1, 1).Value.ToString.Replace(".", ",")
                            QT = Konel * GAM * K1 * KF * WIND_Q * lpr * KOEF1 * KOEF2 * GAMS * 0.001
                            'дляпровода1--------------------------------------------------
                            If PROEKT = 1 Then KF = 1.1
                            If PROEKT = 2 Then KF = 1.2
                            If PROEKT = 3 Then
                                If DataGridView8(0, z1).Value.ToString.Contains("TELREVAN-1") Or DataGridView8(0, z1).Value.ToString.Contains("TELREVAN-2") Or DataGridView8(0, z1).Value.ToString.Contains("TELREVAN-4") Then
                                    KF = 1.1
                                Else
                                    KF = 1.2
                                End If
                            End If
                            ' Wind on the iced wire uses the reduced pressure Hn and a width
                            ' increased by 2·SIGMA.
                            F = Konel * GAM * K1 * KF * Hn * (lpr + 2 * ZpF * ZpP * SIGMA) * KOEF1 * KOEF2 * DIP * 0.001
                            '------------------------------------------------------------
                            Dim PROLET As Double = TextBox32.Text.Replace(".", ",")
                            ' masgor and masver slot 0 hold the formula text for display. masver
                            ' slot 1 keeps the numeric vertical load, which the second pass
                            ' multiplies by deflection.
                            masgor(globprohgol1, 0) = " = " & Konel & " · " & GAM & " · " & K1 & " · " & KF & " · " & Hn & " · (" & lpr & " + 2 · " & ZpF & " · " & ZpP & " · " & SIGMA & ") · " & KOEF1 & " · " & KOEF2 & " · " & DIP & " · " & PROLET & " · " & 0.001 & " = " & Format(F * PROLET, "0,00") & " Н"
                            masver(globprohgol1, 0) = " = (0,0009 · 9,81 · 3,14 · " & SIGMA & " · " & ZpF & " · " & ZpP & " · (" & lpr & " + " & ZpF & " · " & ZpP & " · " & SIGMA & ") · " & N & " · " & G & " · " & PLOTN & " · " & KUSL & " + 9,81 · " & Format(MASSA / 1000, "0.000") & ") · " & PROLET & " = " & Format(GPROV * PROLET, "0,00") & " Н"
                            masver(globprohgol1, 1) = GPROV * PROLET
                            ' Each position adds its horizontal force times its height ZO, and its
                            ' vertical load times its arm GIP.
                            MGOR += F * PROLET * ZO
                            OK5 += F * PROLET
                            MVER += GPROV * PROLET * GIP
                            globprohgol1 += 1
                        Next
                    Next
                    ' MST adds the pole's own wind at mid-height. HCS = MOBS / F1 is the
                    ' equivalent height of the resultant. Example: MGOR 10000, GO5 462, HNAD 10
                    ' give MST 12310. With MVER 1000, MOBS is 13310, and with OK5 1000, F1 is
                    ' 1462, so HCS ≈ 9,10.
                    MST = MGOR + GO5 * HNAD / 2
                    MOBS = MST + MVER
                    F1 = OK5 + GO5
                    HCS = MOBS / F1
                    globprohgol1 = 0
                    ' The second pass repeats the position lookup in the same order, so each
                    ' globprohgol1 index matches the masver entry stored in the first pass.
                    For v1 As Integer = 0 To DataGridView8.RowCount - 1
                        Dim arr As String(,) = New String(2, 2) {}
                        Dim l As Integer = 0
                        Dim u3 As String = ""
                        u3 = DataGridView8(3, v1).Value
                        Try
                            For jg As Integer = 0 To DataGridView50.Rows.Count - 1
                                If u3 = DataGridView50.Item(3, jg).Value Then
                                    arr(l, 0) = DataGridView8(0, v1).Value
                                    arr(l, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView50.Item(1, jg).Value) / 1000
                                    arr(l, 2) = CDbl(DataGridView50.Item(2, jg).Value) / 1000
                                    l += 1
                                End If
                            Next
                            For jg As Integer = 0 To DataGridView51.Rows.Count - 1
                                If u3 = DataGridView51.Item(0, jg).Value Then
                                    arr(l, 0) = DataGridView8(0, v1).Value
                                    arr(l, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView51.Item(2, jg).Value) / 1000
                                    arr(l, 2) = CDbl(DataGridView51.Item(3, jg).Value) / 1000
                                    l += 1
                                End If
                            Next
                            If l = 3 Then
                                For p As Integer = 0 To 2
                                    arr(p, 0) = arr(p, 0) & " (ф." & p + 1 & ")"
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        For u As Integer = 0 To l - 1
                            Dim masprovp As String() = MASPROVOD(v1).Split("^"c)
                            ZO = arr(u, 1)
                            ' Deflection at height ZO uses one curve above HCS and another below
                            ' it, plus the rotation term BET · (ZO + 2·DS/3). At ZO = HCS both
                            ' branches give HCS² · T4 / 3 plus the rotation term.
                            If ZO > HCS Then
                                masf(globprohgol1) = HCS * HCS * T4 / 3 * (1.5 * ZO / HCS - 0.5) + BET * (ZO + 2 * DS / 3)
                            Else
                                masf(globprohgol1) = ZO * ZO * T4 / 3 * (1.5 - 0.5 * ZO / HCS) + BET * (ZO + 2 * DS / 3)
                            End If
                            globprohgol1 += 1
                        Next
                    Next
                    ' The same deflection formula is applied at the pole's centre of gravity.
                    If HcimV > HCS Then
                        HCSV = HCS * HCS * T4 / 3 * (1.5 * HcimV / HCS - 0.5) + BET * (HcimV + 2 * DS / 3)
                    Else
                        HCSV = HcimV * HcimV * T4 / 3 * (1.5 - 0.5 * HcimV / HCS) + BET * (HcimV + 2 * DS / 3)
                    End If
                    ' The extra moment is each position's vertical load times its deflection.
                    ' MOBSS adds the pole weight times HCSV, and MFYNAMIC is the total compared
                    ' with the allowed moment.
                    For w As Integer = 0 To globprohgol1 - 1
                        MFVER += masver(w, 1) * masf(w)
                    Next
                    MOBSS = MFVER + GST * 9.81 * HCSV
                    MFYNAMIC = MOBS + MOBSS
                    ' Selecting index 0 throws when no position was found. That exception lands in
                    ' the empty Catch after every value has been computed.
                    ComboBox15.SelectedIndex = 0
                    ComboBox16.SelectedIndex = 0
                    ComboBox17.SelectedIndex = 0
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            Try
                ' Shows each step of the icing case with its substituted numbers. The labels are
                ' written even when the calculation above stopped part way, so they can show
                ' zeros.
                Label92.Text = " = " & K1 & " · " & Hn & " · " & Cx & " · " & Fp & " = " & Format(QO5, "0.00") & " Н"
                Label97.Text = " = " & K & " · " & Format(QO5, "0.00") & " = " & Format(N5O5, "0.00") & " Н"
                Label98.Text = " = (" & Format(QO5, "0.00") & " + " & Format(N5O5, "0.00") & ") · " & N & " · " & G & " · " & GAMS & " = " & Format(GO5, "0.00") & " Н"
                Label109.Text = "итого, Mгор = " & Format(MGOR, "0.00") & " + " & Format(GO5, "0.00") & " · " & HNAD & " / 2 = " & Format(MST, "0.00") & " Н·м"
                Label112.Text = "итого, Mверт = " & Format(MVER, "0.00") & " Н·м"
                Label114.Text = " = " & Format(MST, "0.00") & " + " & Format(MVER, "0.00") & " = " & Format(MOBS, "0.00") & " Н·м"
                Label116.Text = " = " & Format(OK5, "0.00") & " + " & Format(GO5, "0.00") & " = " & Format(F1, "0.00") & " Н"
                Label118.Text = " = " & Format(MOBS, "0.00") & " / " & Format(F1, "0.00") & " = " & Format(HCS, "0.00") & " м"
                Label130.Text = " = " & Format(HCSV, "0.000") & " м"
                Label134.Text = " = " & Format(MFVER, "0.00") & " + " & GST & " · 9.81  · " & Format(HCSV, "0.000") & " = " & Format(MOBSS, "0.00") & " Н·м"
                Label135.Text = " = " & Format(MOBS, "0.00") & " + " & Format(MOBSS, "0.00") & " = " & Format(MFYNAMIC, "0.00") & " Н·м"
                ' Strict comparison, so a moment equal to MGST · 1000 counts as a failure.
                If MFYNAMIC < MGST * 1000 Then
                    Label137.Text = " = " & Format(MFYNAMIC, "0.00") & " < " & Format(MGST * 1000, "0.00") & " - УСЛОВИЕ ВЫПОЛНЯЕТСЯ!!!"
                    Label137.ForeColor = Color.Green
                    PictureBox39.Visible = True
                    PictureBox38.Visible = False
                    STOIKAV = 1
                Else
                    Label137.Text = " = " & Format(MFYNAMIC, "0.00") & " > " & Format(MGST * 1000, "0.00") & " - УСЛОВИЕ НЕ ВЫПОЛНЯЕТСЯ!!!"
                    Label137.ForeColor = Color.Red
                    PictureBox39.Visible = False
                    PictureBox38.Visible = True
                End If
            Catch ex As Exception
            End Try
            '---------------------------РАСЧЕТ ЭКСТРЕМАЛЬНЫХ НАГРУЗОК-------------------------------

            MGOR = 0
            OK5 = 0
            MFVER = 0
            MVER = 0

            Try
                ' The extreme case uses the full wind pressure WIND_Q instead of Hn, and no ice is
                ' added to the wires.
                QO5 = K1 * WIND_Q * Cx * Fp
                N5O5 = K * QO5
                GO5 = (QO5 + N5O5) * N * G * GAMS
                Try
                    '----------------------------для провода1-----------------------
                    Dim globprohgol1 As Integer = 0
                    For z1 As Integer = 0 To DataGridView8.RowCount - 1
                        Dim arr As String(,) = New String(2, 2) {}
                        Dim l As Integer = 0
                        Dim u3 As String = ""
                        u3 = DataGridView8(3, z1).Value
                        Try
                            For jg As Integer = 0 To DataGridView50.Rows.Count - 1
                                If u3 = DataGridView50.Item(3, jg).Value Then
                                    arr(l, 0) = DataGridView8(0, z1).Value
                                    arr(l, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView50.Item(1, jg).Value) / 1000
                                    arr(l, 2) = CDbl(DataGridView50.Item(2, jg).Value) / 1000
                                    l += 1
                                End If
                            Next
                            For jg As Integer = 0 To DataGridView51.Rows.Count - 1
                                If u3 = DataGridView51.Item(0, jg).Value Then
                                    arr(l, 0) = DataGridView8(0, z1).Value
                                    arr(l, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView51.Item(2, jg).Value) / 1000
                                    arr(l, 2) = CDbl(DataGridView51.Item(3, jg).Value) / 1000
                                    l += 1
                                End If
                            Next
                            If l = 3 Then
                                For p As Integer = 0 To 2
                                    arr(p, 0) = arr(p, 0) & " (ф." & p + 1 & ")"
                                Next
                            End If
                        Catch ex As Exception
                        End Try

                        For u As Integer = 0 To l - 1
                            ' The extreme-case wire-name boxes are filled from the same positions
                            ' as the icing boxes.
                            ComboBox19.Items.Add(arr(u, 0))
                            ComboBox18.Items.Add(arr(u, 0))
                            ComboBox23.Items.Add(arr(u, 0))
                            Dim masprovp As String() = MASPROVOD(z1).Split("^"c)
                            Dim MASSA As Double = masprovp(0)
                            ZO = arr(u, 1)
                            GIP = arr(u, 2)
                            Qp = 9.81 * MASSA / 1000
                            Dim lpr As Double = masprovp(1)
                            Dim ZpF As Integer = 1
                            Dim ZpP As Integer = 1
                            Dim PLOTN As Double = DataGridView14.Item(1, 6).Value.ToString.Replace(".", ",")
                            Dim KUSL As Double = TextBox29.Text.Replace(".", ",")
                            GGR = 3.141592653589793 * OMEGA * SIGMA * ZpF * ZpP * (lpr + ZpF * ZpP * SIGMA) * 9.81 * 0.001 * N * G * PLOTN * KUSL
                            GPROV = Qp + GGR
                            ' The same KF rule as the first KF step of the icing pass.
                            If PROEKT = 1 Then KF = 1.1
                            If PROEKT = 2 Then
                                If lpr >= 20 Then
                                    KF = 1.1
                                Else
                                    KF = 1.2
                                End If
                            End If
                            If PROEKT = 3 Then
                                If DataGridView8(0, z1).Value.ToString.Contains("TELREVAN-1") Or DataGridView8(0, z1).Value.ToString.Contains("TELREVAN-2") Or DataGridView8(0, z1).Value.ToString.Contains("TELREVAN-4") Then
                                    KF = 1.1
                                Else
                                    If lpr >= 20 Then
                                        KF = 1.1
                                    Else
                                        KF = 1.2
                                    End If
                                End If
                            End If
                            DIP = DataGridView14.Item(1, 3).Value.ToString.Replace(".", ",")
                            KOEF2 = DataGridView14.Item(1, 2).Value.ToString.Replace(".", ",")
                            KOEF1 = DataGridView14.Item(1, 1).Value.ToString.Replace(".", ",")
                            ' Wind on the bare wire uses full pressure and the wire's own size
                            ' lpr, scaled by the factor DIP.
                            QT = Konel * GAM * K1 * KF * WIND_Q * lpr * KOEF1 * KOEF2 * DIP * 0.001
                            Dim PROLET As Double = TextBox32.Text.Replace(".", ",")
                            ' masgor1 and masver1 mirror masgor and masver for this case. The
                            ' vertical load here is the wire's weight Qp alone.
                            masgor1(globprohgol1, 0) = " = " & Konel & " · " & GAM & " · " & K1 & " · " & KF & " · " & WIND_Q & " · " & lpr & " · " & KOEF1 & " · " & KOEF2 & " · " & DIP & " · " & PROLET & " · " & 0.001 & " = " & Format(QT * PROLET, "0,00") & " Н"
                            masver1(globprohgol1, 0) = " = 9,81 · " & Format(MASSA / 1000, "0.000") & " · " & PROLET & " = " & Format(Qp * PROLET, "0,00") & " Н"
                            masver1(globprohgol1, 1) = Qp * PROLET
                            MGOR += QT * PROLET * ZO
                            OK5 += QT * PROLET
                            MVER += Qp * PROLET * GIP
                            globprohgol1 += 1
                        Next
                    Next
                    MST = MGOR + GO5 * HNAD / 2
                    MOBS = MST + MVER
                    F1 = OK5 + GO5
                    HCS = MOBS / F1
                    globprohgol1 = 0
                    For v1 As Integer = 0 To DataGridView8.RowCount - 1
                        Dim arr As String(,) = New String(2, 2) {}
                        Dim l As Integer = 0
                        Dim u3 As String = ""
                        u3 = DataGridView8(3, v1).Value
                        Try
                            For jg As Integer = 0 To DataGridView50.Rows.Count - 1
                                If u3 = DataGridView50.Item(3, jg).Value Then
                                    arr(l, 0) = DataGridView8(0, v1).Value
                                    arr(l, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView50.Item(1, jg).Value) / 1000
                                    arr(l, 2) = CDbl(DataGridView50.Item(2, jg).Value) / 1000
                                    l += 1
                                End If
                            Next
                            For jg As Integer = 0 To DataGridView51.Rows.Count - 1
                                If u3 = DataGridView51.Item(0, jg).Value Then
                                    arr(l, 0) = DataGridView8(0, v1).Value
                                    arr(l, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView51.Item(2, jg).Value) / 1000
                                    arr(l, 2) = CDbl(DataGridView51.Item(3, jg).Value) / 1000
                                    l += 1
                                End If
                            Next
                            If l = 3 Then
                                For p As Integer = 0 To 2
                                    arr(p, 0) = arr(p, 0) & " (ф." & p + 1 & ")"
                                Next
                            End If
                        Catch ex As Exception
                        End Try

                        ' Deflections for this case go to masf1, which leaves the icing results in
                        ' masf unchanged.
                        For u As Integer = 0 To l - 1
                            Dim masprovp As String() = MASPROVOD(v1).Split("^"c)
                            ZO = arr(u, 1)
                            If ZO > HCS Then
                                masf1(globprohgol1) = HCS * HCS * T4 / 3 * (1.5 * ZO / HCS - 0.5) + BET * (ZO + 2 * DS / 3)
                            Else
                                masf1(globprohgol1) = ZO * ZO * T4 / 3 * (1.5 - 0.5 * ZO / HCS) + BET * (ZO + 2 * DS / 3)
                            End If
                            globprohgol1 += 1
                        Next
                    Next
                    If HcimV > HCS Then
                        HCSV = HCS * HCS * T4 / 3 * (1.5 * HcimV / HCS - 0.5) + BET * (HcimV + 2 * DS / 3)
                    Else
                        HCSV = HcimV * HcimV * T4 / 3 * (1.5 - 0.5 * HcimV / HCS) + BET * (HcimV + 2 * DS / 3)
                    End If
                    For w As Integer = 0 To globprohgol1 - 1
                        MFVER += masver1(w, 1) * masf1(w)
                    Next
                    MOBSS = MFVER + GST * 9.81 * HCSV
                    MFYNAMIC = MOBS + MOBSS
                    ComboBox19.SelectedIndex = 0
                    ComboBox18.SelectedIndex = 0
                    ComboBox23.SelectedIndex = 0
                Catch ex As Exception
                End Try
            Catch ex As Exception

            End Try
            Try
                Label153.Text = " = " & K1 & " · " & WIND_Q & " · " & Cx & " · " & Fp & " = " & Format(QO5, "0.00") & " Н"
                Label148.Text = " = " & K & " · " & Format(QO5, "0.00") & " = " & Format(N5O5, "0.00") & " Н"
                Label146.Text = " = (" & Format(QO5, "0.00") & " + " & Format(N5O5, "0.00") & ") · " & N & " · " & G & " · " & GAMS & " = " & Format(GO5, "0.00") & " Н"
                Label168.Text = "итого, Mгор = " & Format(MGOR, "0.00") & " + " & Format(GO5, "0.00") & " · " & HNAD & " / 2 = " & Format(MST, "0.00") & " Н·м"
                Label165.Text = "итого, Mверт = " & Format(MVER, "0.00") & " Н·м"
                Label163.Text = " = " & Format(MST, "0.00") & " + " & Format(MVER, "0.00") & " = " & Format(MOBS, "0.00") & " Н·м"
                Label161.Text = " = " & Format(OK5, "0.00") & " + " & Format(GO5, "0.00") & " = " & Format(F1, "0.00") & " Н"
                Label159.Text = " = " & Format(MOBS, "0.00") & " / " & Format(F1, "0.00") & " = " & Format(HCS, "0.00") & " м"
                Label178.Text = " = " & Format(HCSV, "0.000") & " м"
                Label174.Text = " = " & Format(MFVER, "0.00") & " + " & GST & " · 9.81  · " & Format(HCSV, "0.000") & " = " & Format(MOBSS, "0.00") & " Н·м"
                Label173.Text = " = " & Format(MOBS, "0.00") & " + " & Format(MOBSS, "0.00") & " = " & Format(MFYNAMIC, "0.00") & " Н·м"
                ' STOIKAH is set only when the extreme-case moment is strictly below the allowed
                ' moment.
                If MFYNAMIC < MGST * 1000 Then
                    Label171.Text = " = " & Format(MFYNAMIC, "0.00") & " < " & Format(MGST * 1000, "0.00") & " - УСЛОВИЕ ВЫПОЛНЯЕТСЯ!!!"
                    Label171.ForeColor = Color.Green
                    PictureBox51.Visible = True
                    PictureBox50.Visible = False
                    STOIKAH = 1
                Else
                    Label171.Text = " = " & Format(MFYNAMIC, "0.00") & " > " & Format(MGST * 1000, "0.00") & " - УСЛОВИЕ НЕ ВЫПОЛНЯЕТСЯ!!!"
                    Label171.ForeColor = Color.Red
                    PictureBox51.Visible = False
                    PictureBox50.Visible = True
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try

        Try
            ' Exactly one of the four messages fires: it depends on PROVODV and on whether both
            ' pole flags are 1. An early Exit Sub anywhere above skips all of them.
            If PROVODV = 1 And STOIKAV = 1 And STOIKAH = 1 Then
                MsgBox("Проверка окончена!!!" & vbCr & "Выбранная арматура и стойка соответствуют!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
            If PROVODV = 0 And (STOIKAV = 0 Or STOIKAH = 0) Then
                MsgBox("Проверка окончена!!!" & vbCr & "Выбранная арматура и стойка не соответствуют!!!" & vbCr & "Уменьши пролёт или замени арматуру и стойку!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
            If PROVODV = 1 And (STOIKAV = 0 Or STOIKAH = 0) Then
                MsgBox("Проверка окончена!!!" & vbCr & "Выбранная арматура соответствуют, а стойка нет!!!" & vbCr & "Уменьши пролёт или замени стойку!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
            If PROVODV = 0 And STOIKAV = 1 And STOIKAH = 1 Then
                MsgBox("Проверка окончена!!!" & vbCr & "Выбранная стойка соответствуют, а арматура нет!!!" & vbCr & "Уменьши пролёт или замени арматуру!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class

' Runs the line calculation behind Button1. It checks the grid, then fills in each row's current,
' Iky, short-circuit current and voltage drop, colours cells red where a limit is exceeded, and
' ends with a summary message box. Depending on chep it calculates either the single circuit laid
' out from grid row 0, or every circuit stacked in consecutive blocks of kol rows. The passes must
' run in order: currents are summed from the far end toward row 1 and written as "^"-joined text
' into columns 16 and 17, and the voltage-drop and short-circuit passes read that text back.
Imports System.Data.OleDb
Partial Public Class Form2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' A green Button1 is what a successful run leaves behind, so clicking again does nothing until
    ''' the colour changes. MOZHNO99 = 1 also blocks the run. Every Exit Sub below sits inside the
    ''' outer Try, so it still passes through the Finally block, which shows the grid again and
    ''' resets koff.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            If Первоначальная.MOZHNO99 = 1 Then Exit Sub
            If Button1.BackColor = Color.Green Then Exit Sub
            ' koff stays 1 for the whole calculation and goes back to 0 only in the Finally block,
            ' so code that reads it during the run sees a calculation in progress.
            koff = 1
            Try
                ' Each check sits in its own Try with an empty Catch. If reading a cell throws,
                ' that check is skipped without a message and the calculation goes on rather than
                ' stopping.
                If DataGridView1.RowCount = 0 Then
                    MsgBox("Перед РАСЧЕТОМ, необходимо заполнить таблицу!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            Try
                ' The nominal voltage must not be blank. It is converted to Un further down, and
                ' non-numeric text there throws into the empty outer Catch, so nothing is
                ' calculated and no message appears.
                If TextBox12.Text = "" Then
                    MsgBox("Укажи номинальное напряжение!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Try
                ' Row 0 is the circuit header: it holds the starting Iкз in column 12 and ΔUн in
                ' column 14. So this check, like every per-line loop, starts at row 1. For each
                ' row with a load, cos φ must be non-blank, not "0", numeric and between 0 and 1
                ' once dots become commas. The first failing row shows its message and ends the
                ' handler.
                For i = DataGridView1.RowCount - 1 To 1 Step -1 'проходим по линиям
                    If Not DataGridView1.Rows(i).Cells(1).Value = Nothing Then
                        If DataGridView1.Rows(i).Cells(1).Value <> "" Then
                            If DataGridView1.Rows(i).Cells(2).Value = "" Or DataGridView1.Rows(i).Cells(2).Value = "0" Then
                                MsgBox("Заполни Cosφ у нагрузки!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            ' OrElse matters here. The range test compares the cell text with 1
                            ' and 0 through implicit conversion to Double, which throws for
                            ' non-numeric text, so it runs only after IsNumeric has passed. For
                            ' example "0.95" becomes "0,95" and passes, while "1,2" fails the
                            ' range.
                            If Not IsNumeric(DataGridView1.Rows(i).Cells(2).Value.ToString.Replace(".", ",")) OrElse (DataGridView1.Rows(i).Cells(2).Value.ToString.Replace(".", ",") > 1 Or DataGridView1.Rows(i).Cells(2).Value.ToString.Replace(".", ",") < 0) Then
                                MsgBox("Cosφ не соответствует нормативным значениям!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                        End If
                        ' Only the literal text "0" is refused as a zero load. This test sits
                        ' outside the non-empty check but inside the Nothing check.
                        If DataGridView1.Rows(i).Cells(1).Value = "0" Then
                            MsgBox("Нагрузка не может быть нулевой!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            Try
                Dim Imax As Double = 0
                Dim I1 As Double = 0
                Dim I2 As Double = 0
                Dim I3 As Double = 0
                Dim csopr As Double = 0
                Dim csopr1 As Double = 0
                Dim csopr2 As Double = 0
                Dim Iosv As Double = 0
                Dim kk2, ko2, kn2 As Double
                Dim NAime1 As String = ""
                Dim NAimeNagr As String = ""
                Dim NAimeFAZA As String = ""
                Dim NAimeYY As String = ""
                Dim NAimeDU As String = ""
                Dim NAimeIN As String = ""
                Dim Un As Double = 0 'номинальное напряжение
                Dim cosn As Double = 0 'Cos φ нагрузки
                Dim Irask As Integer = 0
                Dim Jek As Double = 0
                Dim Iky As Double = 0
                Dim Ummax As Double = 0
                Dim Ikz As Double = 0
                Dim Kt As Double = 1

                ' Every numeric cell in this handler has its dots turned into commas before an
                ' implicit String-to-Double conversion, so the conversions rely on the current
                ' culture reading a comma as the decimal mark.
                Un = TextBox12.Text.Replace(".", ",")
                Dim SopSite1 As Double = 0
                Dim SopSite2 As Double = 0
                Dim SopSite3 As Double = 0
                Dim Xsis1 As Double = 0
                Dim Xsis2 As Double = 0
                Dim Xsis3 As Double = 0
                Dim NOMER As Integer = 0
                Dim NOMERB As Integer = 0
                Dim NOMERC As Integer = 0

                ' The grid stays hidden while hundreds of cell values and styles are written. The
                ' Finally block shows it again whatever path ends the run.
                DataGridView1.Visible = False
                ' When chep equals "Все" the Else part calculates every circuit block in the grid.
                ' Any other value calculates only one circuit, whose header is row 0 and whose
                ' lines start at row 1.
                If chep <> "Все" Then

                    Try
                        ' The starting short-circuit current comes from header row 0, column 12,
                        ' with any "Iн=" prefix removed and the value multiplied by 1000. For
                        ' example "2,5" becomes Ikz = 2500. A value of 0 asks whether to go on
                        ' with zero system impedance, and only Yes continues.
                        Ikz = DataGridView1.Rows(0).Cells(12).Value.ToString.Replace(".", ",").Replace("Iн=", "") * 1000 'расчетный ток КОРОТКОГО ЗАМЫКАНИЯ(Iкз)
                        If Ikz = 0 Then
                            Dim messageBoxText = "Начальный Iкз=0, сопротивление системы принимаем =0 Ом, ПРОДОЛЖИТЬ???" 'текст в месседжбоксе
                            Dim caption = "Сообщение" 'заголовок
                            Dim button = MsgBoxStyle.YesNoCancel 'кнопки
                            'st.result это рузельтат работы месседжбокса
                            Dim result = MsgBox(messageBoxText, button + vbExclamation + TopMostMsg, caption)
                            If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then
                                Exit Sub
                            End If
                        End If
                        ' Kt is the system impedance derived from the starting fault current, Un /
                        ' (√3·Ikz), and the short-circuit pass adds it to the line impedance. For
                        ' example Un = 400 and Ikz = 2000 give 400 / (1.732·2000) ≈ 0.1155. Kt = 0
                        ' means the line impedance alone limits the fault current.
                        If Ikz <> 0 Then Kt = Un / (System.Math.Sqrt(3) * Ikz) Else Kt = 0
                    Catch
                        ' Reached when row 0 column 12 is empty or not numeric. The user gets the
                        ' same prompt, and on Yes Kt is forced to 0, exactly as for an explicit
                        ' Iкз of 0.
                        Try
                            Dim messageBoxText = "Начальный Iкз=0, сопротивление системы принимаем =0 Ом, ПРОДОЛЖИТЬ???" 'текст в месседжбоксе
                            Dim caption = "Сообщение" 'заголовок
                            Dim button = MsgBoxStyle.YesNoCancel 'кнопки
                            'st.result это рузельтат работы месседжбокса
                            Dim result = MsgBox(messageBoxText, button + vbExclamation + TopMostMsg, caption)
                            If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then
                                Exit Sub
                            End If
                            Kt = 0
                        Catch
                        End Try
                    End Try
                    Try

                        ' plotnost is searched row by row for the entry whose column 0 equals
                        ' ComboBox7's text, and its column 1 becomes Jek, the divisor for Iky.
                        ' With no match Jek stays 0. Imax / Jek is a Double division, so it then
                        ' yields Infinity (or NaN when Imax is also 0) instead of throwing.
                        For i = 0 To plotnost.GetUpperBound(0) Step +1
                            If ComboBox7.Text = plotnost(i, 0) Then
                                Jek = plotnost(i, 1).Replace(".", ",")
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' FAZITNOST picks the formulas. With 2 every load goes on phase 1 with I = P /
                    ' (U·cos φ) and a factor of 2 in the voltage drop. With 4 the three-phase
                    ' formulas plus the neutral-conductor terms apply. With 0, when the wire is
                    ' not found, the code only ever tests for 2 and 4, so the plain three-phase
                    ' formulas apply.
                    Dim FAZITNOST As Integer = 0
                    Try
                        For n = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 'ПРОХОДИМ ПО БАЗЕ
                            ' Only row 1's wire (column 4) sets the mode for the whole circuit. It
                            ' is matched against base columns 1 and 2 joined by a space. Column 21
                            ' = "2" gives 2, but a non-empty column 25 or 26 gives 4 and wins,
                            ' because it is tested second.
                            If DataGridView1.Rows(1).Cells(4).Value = Первоначальная_База.DataGridView5.Item(1, n).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, n).Value.ToString Then 'находим провод из Cmb5 в базе
                                If Первоначальная_База.DataGridView5.Item(21, n).Value.ToString = "2" Then FAZITNOST = 2
                                If Первоначальная_База.DataGridView5.Item(25, n).Value.ToString <> "" Or Первоначальная_База.DataGridView5.Item(26, n).Value.ToString <> "" Then FAZITNOST = 4
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    Try
                        ' Rows are walked from the last one back to row 1. I1..I3, kk2..kn2, the
                        ' cos φ sums and the NOMER counters are never reset inside this loop, so
                        ' at each row they hold that row's load plus every row after it, which is
                        ' the current through the line at that point. For example, 10 kW at row 5
                        ' and 5 kW at row 3 give row 5 a total of 10 kW and row 3 a total of 15
                        ' kW.
                        For i = DataGridView1.RowCount - 1 To 1 Step -1 'проходим по линиям
                            If Not DataGridView1.Rows(i).Cells(18).Value = "Ответвительная линия" Then
                                ' Non-branch rows have their result cells reset to white and their
                                ' current tooltip reset, so red marks from an earlier run do not
                                ' survive. Rows carrying the branch-line marker in column 18 keep
                                ' their existing styles.
                                DataGridView1.Rows(i).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч"
                                DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.White
                                DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.White
                                DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.White
                                DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.White
                            End If
                            If Not DataGridView1.Rows(i).Cells(1).Value = Nothing Then
                                If DataGridView1.Rows(i).Cells(1).Value <> "" Then
                                    Try
                                        ' A row's cos φ feeds every formula for that row. If it,
                                        ' or the load value, fails to convert, this whole Try is
                                        ' skipped and the row adds no load. The coefficient and
                                        ' output code after it still writes results from the
                                        ' totals gathered so far.
                                        cosn = DataGridView1.Rows(i).Cells(2).Value.ToString.Replace(".", ",") 'читаем COSφ нагрузки

                                        If FAZITNOST = 2 Then

                                            ' In the single-phase mode every phase tag is stripped
                                            ' and all load goes to phase 1, so only NOMER, I1, kk2
                                            ' and the first cos φ slot ever grow. NOMER counts the
                                            ' load rows from here to the end for the MASKO lookup.
                                            NOMER += 1
                                            Iosv = DataGridView1.Rows(i).Cells(1).Value.ToString.Replace("(3ф.)", "").Replace("(1ф.№1)", "").Replace("(1ф.№2)", "").Replace("(1ф.№3)", "").Replace(".", ",") 'ЧИТАЕМ Iнагрузка
                                            ' For example, 5 kW at Un = 230 and cos φ = 0.9 adds
                                            ' 5·1000 / (230·0.9) ≈ 24.15 A to I1.
                                            I1 += Iosv * 1000 / (Un * (cosn))

                                            kk2 += Iosv

                                            Try
                                                ' A row whose name in column 0 contains "-" and
                                                ' whose column 18 carries the branch-line marker
                                                ' gets its own load current in column 11. It turns
                                                ' red when that current is above the permissible
                                                ' value in column 7. The totals keep accumulating as
                                                ' for any other row.
                                                If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Rows(i).Cells(18).Value = "Ответвительная линия" Then
                                                    DataGridView1.Rows(i).Cells(11).Value = Format(((Iosv * 1000) / (Un * (cosn))), "0.00").Replace(".", ",")
                                                    If ((Iosv * 1000) / (Un * (cosn))) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                                    Iky = ((Iosv * 1000) / (Un * (cosn))) / Jek
                                                End If
                                            Catch
                                            End Try
                                            Try
                                                ' Column 16 holds a load-weighted cos φ per phase as
                                                ' "c1^c2^c3". SopSite sums P·cos φ and Xsis sums P,
                                                ' so 4 kW at 0.8 plus 6 kW at 0.9 give (3.2 + 5.4) /
                                                ' 10 = 0.86. A phase that has no load yet is written
                                                ' as "0", so no slot divides by a zero Xsis. The
                                                ' voltage-drop pass splits this text on "^".
                                                SopSite1 = SopSite1 + (Iosv * cosn)
                                                Xsis1 = Xsis1 + Iosv
                                                If Xsis2 = 0 And Xsis3 = 0 Then
                                                    DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^0^0"
                                                Else
                                                    If Xsis2 = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^0^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                    End If
                                                    If Xsis3 = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^0"
                                                    End If
                                                    If Xsis2 <> 0 And Xsis3 <> 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                    End If
                                                End If
                                            Catch
                                            End Try

                                        Else ' ДЛЯ 4-Х ПРОВОДНОЙ
                                            ' A load counts as three-phase when it is tagged
                                            ' "(3ф.)" or carries none of the single-phase tags, so
                                            ' a plain untagged number is split evenly across all
                                            ' three phases and raises all three NOMER counters.
                                            If DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(3ф.)") Or (Not DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№1)") And Not DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№2)") And Not DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№3)")) Then
                                                NOMER += 1
                                                NOMERB += 1
                                                NOMERC += 1
                                                Iosv = DataGridView1.Rows(i).Cells(1).Value.ToString.Replace("(3ф.)", "").Replace(".", ",") 'ЧИТАЕМ Iнагрузка
                                                ' For example, 15 kW at Un = 400 and cos φ = 0.9
                                                ' adds 15000 / (1.732·400·0.9) ≈ 24.06 A to each
                                                ' phase, while each phase power total gets 5 kW.
                                                I1 += Iosv * 1000 / (Math.Sqrt(3) * Un * (cosn))
                                                I2 += Iosv * 1000 / (Math.Sqrt(3) * Un * (cosn))
                                                I3 += Iosv * 1000 / (Math.Sqrt(3) * Un * (cosn))
                                                kk2 += Iosv / 3
                                                ko2 += Iosv / 3
                                                kn2 += Iosv / 3

                                                Try
                                                    If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Rows(i).Cells(18).Value = "Ответвительная линия" Then
                                                        DataGridView1.Rows(i).Cells(11).Value = Format(((Iosv * 1000) / (Math.Sqrt(3) * Un * (cosn))), "0.00").Replace(".", ",")
                                                        If ((Iosv * 1000) / (Math.Sqrt(3) * Un * (cosn))) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                                        Iky = ((Iosv * 1000) / (Math.Sqrt(3) * Un * (cosn))) / Jek
                                                    End If
                                                Catch
                                                End Try
                                                Try
                                                    ' Each phase gets a third of the load in the cos φ
                                                    ' weighting, matching the kk2..kn2 split above. All
                                                    ' three Xsis values are then non-zero, so the
                                                    ' three-slot text needs no zero guards.
                                                    SopSite1 = SopSite1 + (Iosv / 3 * cosn)
                                                    Xsis1 = Xsis1 + Iosv / 3
                                                    SopSite2 = SopSite2 + (Iosv / 3 * cosn)
                                                    Xsis2 = Xsis2 + Iosv / 3
                                                    SopSite3 = SopSite3 + (Iosv / 3 * cosn)
                                                    Xsis3 = Xsis3 + Iosv / 3
                                                    DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")

                                                Catch
                                                End Try
                                            End If
                                            ' A load on phase 1 alone uses the phase voltage Un /
                                            ' √3, written as P·1000·√3 / (Un·cos φ). For example,
                                            ' 5 kW at 400 V and cos φ = 1 gives 5000·1.732 / 400 ≈
                                            ' 21.65 A, all on I1, with the full 5 kW added to kk2
                                            ' and only NOMER counted.
                                            If DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№1)") Then
                                                NOMER += 1
                                                Iosv = DataGridView1.Rows(i).Cells(1).Value.ToString.Replace("(1ф.№1)", "").Replace(".", ",") 'ЧИТАЕМ Iнагрузка
                                                I1 += Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))
                                                kk2 += Iosv
                                                Try
                                                    If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Rows(i).Cells(18).Value = "Ответвительная линия" Then
                                                        DataGridView1.Rows(i).Cells(11).Value = Format((Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))), "0.00").Replace(".", ",")
                                                        If (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                                        Iky = (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) / Jek
                                                    End If
                                                Catch
                                                End Try
                                                Try
                                                    SopSite1 = SopSite1 + (Iosv * cosn)
                                                    Xsis1 = Xsis1 + Iosv
                                                    If Xsis2 = 0 And Xsis3 = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^0^0"
                                                    Else
                                                        If Xsis2 = 0 Then
                                                            DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^0^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                        End If
                                                        If Xsis3 = 0 Then
                                                            DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^0"
                                                        End If
                                                        If Xsis2 <> 0 And Xsis3 <> 0 Then
                                                            DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                        End If
                                                    End If
                                                Catch
                                                End Try
                                            End If
                                            ' Works like the phase 1 case but feeds I2, ko2,
                                            ' NOMERB and the second cos φ slot. The column 16 text
                                            ' keeps the slot order 1^2^3, with "0" in any slot
                                            ' whose phase has no load yet.
                                            If DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№2)") Then
                                                NOMERB += 1
                                                Iosv = DataGridView1.Rows(i).Cells(1).Value.ToString.Replace("(1ф.№2)", "").Replace(".", ",") 'ЧИТАЕМ Iнагрузка
                                                I2 += Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))
                                                ko2 += Iosv
                                                Try
                                                    If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Rows(i).Cells(18).Value = "Ответвительная линия" Then
                                                        DataGridView1.Rows(i).Cells(11).Value = Format((Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))), "0.00").Replace(".", ",")
                                                        If (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                                        Iky = (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) / Jek
                                                    End If
                                                Catch
                                                End Try
                                                Try
                                                    SopSite2 = SopSite2 + (Iosv * cosn)
                                                    Xsis2 = Xsis2 + Iosv
                                                    If Xsis1 = 0 And Xsis3 = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = "0^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^0"
                                                    Else
                                                        If Xsis1 = 0 Then
                                                            DataGridView1.Rows(i).Cells(16).Value = "0^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                        End If
                                                        If Xsis3 = 0 Then
                                                            DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^0"
                                                        End If
                                                        If Xsis1 <> 0 And Xsis3 <> 0 Then
                                                            DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                        End If
                                                    End If
                                                Catch
                                                End Try
                                            End If
                                            ' Works like the phase 1 case but feeds I3, kn2,
                                            ' NOMERC and the third cos φ slot. The zero guards
                                            ' below keep the slot order when phases 1 or 2 are
                                            ' still empty.
                                            If DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№3)") Then
                                                NOMERC += 1
                                                Iosv = DataGridView1.Rows(i).Cells(1).Value.ToString.Replace("(1ф.№3)", "").Replace(".", ",") 'ЧИТАЕМ Iнагрузка
                                                I3 += Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))
                                                kn2 += Iosv
                                                Try
                                                    If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Rows(i).Cells(18).Value = "Ответвительная линия" Then
                                                        DataGridView1.Rows(i).Cells(11).Value = Format((Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))), "0.00").Replace(".", ",")
                                                        If (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                                        Iky = (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) / Jek
                                                    End If
                                                Catch
                                                End Try
                                                Try
                                                    SopSite3 = SopSite3 + (Iosv * cosn)
                                                    Xsis3 = Xsis3 + Iosv
                                                    If Xsis1 = 0 And Xsis2 = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = "0^0^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                    Else
                                                        If Xsis1 = 0 Then
                                                            DataGridView1.Rows(i).Cells(16).Value = "0^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                        End If
                                                        If Xsis2 = 0 Then
                                                            DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^0^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                        End If
                                                        If Xsis1 <> 0 And Xsis2 <> 0 Then
                                                            DataGridView1.Rows(i).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                        End If
                                                    End If
                                                Catch
                                                End Try
                                            End If
                                        End If
                                    Catch

                                    End Try
                                    ' KM1..KM3 default to 1, so without CheckBox5 the phase
                                    ' currents are used unscaled. With it, each phase's count of
                                    ' load rows from this row to the end picks a coefficient from
                                    ' MASKO. Column 0 of MASKO is read as ascending counts and
                                    ' column 1 as their coefficients, with an empty column 0 entry
                                    ' closing the table.
                                    Dim KM1 As Double = 1
                                    Dim KM2 As Double = 1
                                    Dim KM3 As Double = 1
                                    If CheckBox5.Checked = True Then
                                        Try
                                            For m = 0 To 100
                                                ' A count at or below a key takes that key's
                                                ' coefficient. A count at or past the last filled
                                                ' key takes the last coefficient. A count between
                                                ' two keys is interpolated linearly. With keys (2,
                                                ' 0.8) and (5, 0.6) and NOMER = 3: 0.8 + (0.6 −
                                                ' 0.8)·(3 − 2) / (5 − 2) ≈ 0.733. If the lookup
                                                ' throws, for example by indexing past MASKO's
                                                ' bounds, the Catch leaves KM1 at 1.
                                                If NOMER <= MASKO(m, 0) Then
                                                    KM1 = MASKO(m, 1)
                                                    Exit For
                                                ElseIf NOMER >= MASKO(m, 0) And MASKO(m + 1, 0) = "" Then
                                                    KM1 = MASKO(m, 1)
                                                    Exit For
                                                ElseIf NOMER > MASKO(m, 0) And NOMER < MASKO(m + 1, 0) Then
                                                    KM1 = MASKO(m, 1) + ((MASKO(m + 1, 1) - MASKO(m, 1)) * (NOMER - MASKO(m, 0)) / (MASKO(m + 1, 0) - MASKO(m, 0)))
                                                    Exit For
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        ' Repeats the MASKO lookup for NOMERB. A three-phase load
                                        ' raises all three counters, but a single-phase load
                                        ' raises only its own phase's counter, so the phases can
                                        ' end up with different coefficients.
                                        Try
                                            For m = 0 To 100
                                                If NOMERB <= MASKO(m, 0) Then
                                                    KM2 = MASKO(m, 1)
                                                    Exit For
                                                ElseIf NOMERB >= MASKO(m, 0) And MASKO(m + 1, 0) = "" Then
                                                    KM2 = MASKO(m, 1)
                                                    Exit For
                                                ElseIf NOMERB > MASKO(m, 0) And NOMERB < MASKO(m + 1, 0) Then
                                                    KM2 = MASKO(m, 1) + ((MASKO(m + 1, 1) - MASKO(m, 1)) * (NOMERB - MASKO(m, 0)) / (MASKO(m + 1, 0) - MASKO(m, 0)))
                                                    Exit For
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        ' Repeats the MASKO lookup for NOMERC, giving KM3 for
                                        ' phase 3's current.
                                        Try
                                            For m = 0 To 100
                                                If NOMERC <= MASKO(m, 0) Then
                                                    KM3 = MASKO(m, 1)
                                                    Exit For
                                                ElseIf NOMERC >= MASKO(m, 0) And MASKO(m + 1, 0) = "" Then
                                                    KM3 = MASKO(m, 1)
                                                    Exit For
                                                ElseIf NOMERC > MASKO(m, 0) And NOMERC < MASKO(m + 1, 0) Then
                                                    KM3 = MASKO(m, 1) + ((MASKO(m + 1, 1) - MASKO(m, 1)) * (NOMERC - MASKO(m, 0)) / (MASKO(m + 1, 0) - MASKO(m, 0)))
                                                    Exit For
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        '==========================================================================================================================
                                    End If
                                    Try
                                        ' Imax is the largest scaled phase current, and Iky = Imax
                                        ' / Jek is written to column 13. For example, phase
                                        ' currents of 30, 20 and 10 A with KM = 1 and Jek = 1.2
                                        ' give Imax = 30 and Iky = 25. Imax is reset first, so
                                        ' each row reflects only its own running totals.
                                        Imax = 0
                                        If (I1 * KM1) > Imax Then Imax = I1 * KM1
                                        If (I2 * KM2) > Imax Then Imax = I2 * KM2
                                        If (I3 * KM3) > Imax Then Imax = I3 * KM3
                                        Iky = Imax / Jek
                                    Catch

                                    End Try

                                    Try
                                        ' For a branch row the results are not written on the row
                                        ' itself. They go to the first following row that is not a
                                        ' branch line, which also gets this row's column 16 cos φ
                                        ' text and a light green tint. Other rows get their
                                        ' results directly. Column 17 ("I1^I2^I3") is what the
                                        ' later passes use to recognise a row as calculated.
                                        If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Rows(i).Cells(18).Value = "Ответвительная линия" Then
                                            For T = i + 1 To DataGridView1.RowCount - 1 'НАХОДИМ НЕ "Ответвительную линию" кроме первой
                                                If DataGridView1.Rows(T).Cells(18).Value <> "Ответвительная линия" Then
                                                    DataGridView1.Rows(T).Cells(11).Value = Format((Imax), "0.00").Replace(".", ",") 'ТОК линии (в ветке)
                                                    DataGridView1.Rows(T).Cells(17).Value = Format((I1 * KM1), "0.00").Replace(".", ",") + "^" + Format((I2 * KM2), "0.00").Replace(".", ",") + "^" + Format((I3 * KM3), "0.00").Replace(".", ",")
                                                    If (Imax) > DataGridView1.Rows(T).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(T).Cells(11).Style.BackColor = Color.Red
                                                    DataGridView1.Rows(T).Cells(13).Value = Format((Iky), "0.00").Replace(".", ",") 'КУ
                                                    DataGridView1.Rows(T).Cells(16).Value = DataGridView1.Rows(i).Cells(16).Value
                                                    Try
                                                        ' Iky is compared with column 15 only when the
                                                        ' nominal voltage text is 1000 or more. Below that
                                                        ' the cell just gets the "ПУЭ" tooltip and this
                                                        ' check never colours it. The text is converted here
                                                        ' without the dot-to-comma step used for Un.
                                                        If TextBox12.Text >= 1000 Then
                                                            If (Iky) > DataGridView1.Rows(T).Cells(15).Value.Replace(".", ",") Then DataGridView1.Rows(T).Cells(13).Style.BackColor = Color.Red

                                                        Else
                                                            DataGridView1.Rows(T).Cells(13).ToolTipText = "ПУЭ"

                                                        End If


                                                    Catch

                                                    End Try

                                                    DataGridView1.Rows(T).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                    DataGridView1.Rows(T).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                    DataGridView1.Rows(T).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                    DataGridView1.Rows(T).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                    Try
                                                        ' The tooltip lists the three scaled phase currents
                                                        ' behind the single maximum shown in the cell,
                                                        ' separated by carriage returns.
                                                        DataGridView1.Rows(T).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч" + Chr(13) + "I1=" + Format(I1 * KM1, "0.00").Replace(".", ",") + " А" + Chr(13) + "I2=" + Format(I2 * KM2, "0.00").Replace(".", ",") + " А" + Chr(13) + "I3=" + Format(I3 * KM3, "0.00").Replace(".", ",") + " А"
                                                    Catch
                                                    End Try
                                                    Exit For
                                                End If
                                            Next
                                        Else
                                            ' Row i gets its own scaled maximum current, the
                                            ' per-phase currents the voltage-drop pass reads back,
                                            ' a red mark when Imax is above the permissible
                                            ' current in column 7, and Iky in column 13.
                                            DataGridView1.Rows(i).Cells(11).Value = Format((Imax), "0.00").Replace(".", ",") 'ТОК линии
                                            DataGridView1.Rows(i).Cells(17).Value = Format((I1 * KM1), "0.00").Replace(".", ",") + "^" + Format((I2 * KM2), "0.00").Replace(".", ",") + "^" + Format((I3 * KM3), "0.00").Replace(".", ",")
                                            If (Imax) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                            DataGridView1.Rows(i).Cells(13).Value = Format((Iky), "0.00").Replace(".", ",") 'КУ
                                            Try

                                                If TextBox12.Text >= 1000 Then
                                                    If (Iky) > DataGridView1.Rows(i).Cells(15).Value.Replace(".", ",") Then DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.Red
                                                Else
                                                    DataGridView1.Rows(i).Cells(13).ToolTipText = "ПУЭ"

                                                End If


                                            Catch

                                            End Try

                                            Try
                                                DataGridView1.Rows(i).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч" + Chr(13) + "I1=" + Format(I1 * KM1, "0.00").Replace(".", ",") + " А" + Chr(13) + "I2=" + Format(I2 * KM2, "0.00").Replace(".", ",") + " А" + Chr(13) + "I3=" + Format(I3 * KM3, "0.00").Replace(".", ",") + " А"
                                            Catch
                                            End Try
                                        End If
                                        ' The four result columns are shown as soon as any row is
                                        ' calculated. ToolStripButton3 gets the same light green
                                        ' used for branch results.
                                        DataGridView1.Columns(11).Visible = True
                                        DataGridView1.Columns(12).Visible = True
                                        DataGridView1.Columns(13).Visible = True
                                        DataGridView1.Columns(14).Visible = True
                                        ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
                                    Catch

                                    End Try
                                    ' Irask = 1 records that at least one row had a load. If it
                                    ' stays 0, the run ends with the no-load message before the
                                    ' button is marked done.
                                    Irask = 1
                                End If
                            End If
                        Next
                        ' After the loop I1..I3 hold the whole-circuit totals without the KM
                        ' scaling. The per-phase summary is added only when the phases differ and
                        ' the mode is not single-phase.
                        If Not FAZITNOST = 2 Then

                            If Not (I1 = I2 And I2 = I3 And I1 = I3) Then NAimeYY = "Расчетные токи в фазах:" + Chr(13) + "I1=" + Format(I1, "0.00") + " A" + Chr(13) + "I2=" + Format(I2, "0.00") + " A" + Chr(13) + "I3=" + Format(I3, "0.00") + " A" + Chr(13)
                            If FAZITNOST = 4 Then
                                If Not (I1 = I2 And I2 = I3 And I1 = I3) Then
                                    Try
                                        ' Adds the three phase currents as vectors 120° apart to
                                        ' get the neutral current. The real part is IA − (IB +
                                        ' IC)·cos 60° and the imaginary part is (IB − IC)·cos 30°.
                                        ' For example, IA = 30, IB = 20 and IC = 10 give 15 and
                                        ' 8.66, so Iн = √(225 + 75) ≈ 17.32 A. Balanced phases
                                        ' give 0, and the neutral line is then left out of the
                                        ' summary.
                                        Dim IA As Double = I1
                                        Dim IB As Double = I2
                                        Dim IC As Double = I3
                                        Dim UaN As Double = IB * Math.Cos(Math.PI / 6)
                                        Dim UcN As Double = IC * Math.Cos(Math.PI / 6) * -1
                                        Dim UbN As Double = 0
                                        Dim IaN As Double = IA
                                        Dim IbN As Double = IB * Math.Cos(Math.PI / 3) * -1
                                        Dim IcN As Double = IC * Math.Cos(Math.PI / 3) * -1
                                        Dim Usum, ln, u As Double
                                        Usum = UbN + UaN + UcN
                                        ln = IaN + IbN + IcN
                                        u = Math.Sqrt(Usum * Usum + ln * ln)
                                        If u <> 0 Then NAimeIN = "Ток в нулевом проводе:" + Chr(13) + "Iн=" + Format(u, "0.00") + " A" + Chr(13)
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        End If
                    Catch
                    End Try

                    ' The Uosv sums collect the extra drop terms for FAZITNOST = 4 and are
                    ' declared outside the row loop, so like csopr they accumulate from the start
                    ' of the line.
                    Dim Uosv As Double = 0
                    Dim Uosv1 As Double = 0
                    Dim Uosv2 As Double = 0
                    Try
                        Dim nomer3 As Integer = 1
                        Dim PuterU As Double = 0
                        Dim PuterU1 As Double = 0
                        Dim PuterU2 As Double = 0
                        Dim PuterU3 As Double = 0
                        ' Rows are now walked forward from row 1. Each row with text in column 17
                        ' that is not a branch line gets the cumulative drop from the start of the
                        ' line up to it, built from the spans since the previous such row.
                        For N = 1 To DataGridView1.RowCount - 1 Step +1 'проходим по линиям
                            If Not DataGridView1.Rows(N).Cells(18).Value = "Ответвительная линия" Then DataGridView1.Rows(N).Cells(14).ToolTipText = "ΔU должно быть < " + TextBox57.Text + " %"
                            If Not DataGridView1.Rows(N).Cells(17).Value = Nothing Then
                                If DataGridView1.Rows(N).Cells(17).Value <> "" And (Not DataGridView1.Rows(N).Cells(18).Value = "Ответвительная линия") Then
                                    ' Reads back the per-phase cos φ (column 16) and current
                                    ' (column 17) written by the current pass, so that pass must
                                    ' have run on this row. A string without three "^" parts
                                    ' throws into the pass-wide Catch and ends this pass for the
                                    ' remaining rows.
                                    Dim list2 As String() = DataGridView1.Rows(N).Cells(16).Value.ToString.Split("^")
                                    Dim list3 As String() = DataGridView1.Rows(N).Cells(17).Value.ToString.Split("^")

                                    Dim cos1 As Double = list2(0).ToString.Replace(".", ",") 'ЧИТАЕМ Cosφ по фазам
                                    Dim cos2 As Double = list2(1).ToString.Replace(".", ",") 'ЧИТАЕМ Cosφ по фазам
                                    Dim cos3 As Double = list2(2).ToString.Replace(".", ",") 'ЧИТАЕМ Cosφ по фазам

                                    I1 = list3(0).ToString.Replace(".", ",") 'ЧИТАЕМ ТОК по фазам
                                    I2 = list3(1).ToString.Replace(".", ",") 'ЧИТАЕМ ТОК по фазам
                                    I3 = list3(2).ToString.Replace(".", ",") 'ЧИТАЕМ ТОК по фазам
                                    Dim u1, u2, u3 As Double
                                    ' The spans counted for row N are rows nomer3..N−1, so row N's
                                    ' own length is not part of its drop, and row 1 gets no span
                                    ' at all. Each span uses the current of row N, the next
                                    ' calculated row after it.
                                    For R = nomer3 To N - 1 Step +1 'ПРОХОДИМ ПО ЛИНИЯМ
                                        If Not DataGridView1.Rows(R).Cells(18).Value = "Ответвительная линия" Then
                                            Try
                                                ' Span resistance is column 5 times the length in
                                                ' column 3 divided by 1000, and reactance uses
                                                ' column 6 the same way. An empty or non-numeric
                                                ' cell makes that term 0 instead of stopping the
                                                ' pass.
                                                PuterU = DataGridView1.Rows(R).Cells(5).Value.ToString.Replace(".", ",") * DataGridView1.Rows(R).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                            Catch
                                                PuterU = 0
                                            End Try
                                            Try
                                                PuterU1 = DataGridView1.Rows(R).Cells(6).Value.ToString.Replace(".", ",") * DataGridView1.Rows(R).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                            Catch
                                                PuterU1 = 0
                                            End Try

                                            ' For FAZITNOST = 4, columns 9 and 10 give a second
                                            ' resistance and reactance pair with the same length
                                            ' scaling. These feed the Uosv sums used in the
                                            ' neutral correction below.
                                            If FAZITNOST = 4 Then
                                                Try
                                                    PuterU2 = DataGridView1.Rows(R).Cells(9).Value.ToString.Replace(".", ",") * DataGridView1.Rows(R).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                                Catch
                                                    PuterU2 = 0
                                                End Try
                                                Try
                                                    PuterU3 = DataGridView1.Rows(R).Cells(10).Value.ToString.Replace(".", ",") * DataGridView1.Rows(R).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                                Catch
                                                    PuterU3 = 0
                                                End Try
                                                Try
                                                    Uosv += Math.Sqrt(3) * I1 * (PuterU2 * cos1 + PuterU3 * Math.Sqrt(1 - cos1 ^ 2))
                                                    Uosv1 += Math.Sqrt(3) * I2 * (PuterU2 * cos2 + PuterU3 * Math.Sqrt(1 - cos2 ^ 2))
                                                    Uosv2 += Math.Sqrt(3) * I3 * (PuterU2 * cos3 + PuterU3 * Math.Sqrt(1 - cos3 ^ 2))
                                                Catch
                                                End Try
                                            End If
                                            If FAZITNOST = 2 Then
                                                Try
                                                    ' The drop is ΔU = k·I·(R·cos φ + X·sin φ) with sin
                                                    ' φ = √(1 − cos²φ), where k is 2 in the two-wire
                                                    ' mode and √3 otherwise. For a three-phase example
                                                    ' with I = 50 A, R = 0.3, X = 0.1 and cos φ = 0.8:
                                                    ' 1.732·50·(0.24 + 0.06) ≈ 25.98. The csopr sums are
                                                    ' not reset between rows.
                                                    csopr += 2 * I1 * (PuterU * cos1 + PuterU1 * Math.Sqrt(1 - cos1 ^ 2))
                                                    csopr1 += 2 * I2 * (PuterU * cos2 + PuterU1 * Math.Sqrt(1 - cos2 ^ 2))
                                                    csopr2 += 2 * I3 * (PuterU * cos3 + PuterU1 * Math.Sqrt(1 - cos3 ^ 2))


                                                Catch
                                                End Try
                                            Else
                                                Try
                                                    csopr += Math.Sqrt(3) * I1 * (PuterU * cos1 + PuterU1 * Math.Sqrt(1 - cos1 ^ 2))
                                                    csopr1 += Math.Sqrt(3) * I2 * (PuterU * cos2 + PuterU1 * Math.Sqrt(1 - cos2 ^ 2))
                                                    csopr2 += Math.Sqrt(3) * I3 * (PuterU * cos3 + PuterU1 * Math.Sqrt(1 - cos3 ^ 2))
                                                Catch
                                                End Try
                                            End If

                                        End If
                                    Next
                                    u1 = 0
                                    u2 = 0
                                    u3 = 0
                                    If FAZITNOST = 4 Then
                                        ' With the neutral terms, each phase's drop adds its own
                                        ' Uosv term and subtracts half of the other two phases'
                                        ' terms. With equal phases the correction is Uosv − Uosv =
                                        ' 0, so only unbalance changes the result.
                                        u1 = csopr + Uosv - 0.5 * (Uosv1 + Uosv2)
                                        u2 = csopr1 + Uosv1 - 0.5 * (Uosv + Uosv2)
                                        u3 = csopr2 + Uosv2 - 0.5 * (Uosv + Uosv1)
                                    Else
                                        u1 = csopr
                                        u2 = csopr1
                                        u3 = csopr2
                                    End If
                                    ' The next calculated row's span range starts at this row, so
                                    ' no span is counted twice and the running sums simply extend.
                                    nomer3 = N
                                    Ummax = 0
                                    Try
                                        If u1 > Ummax Then Ummax = u1
                                        If u2 > Ummax Then Ummax = u2
                                        If u3 > Ummax Then Ummax = u3
                                        '=================================================НОРМ ДОПУСТИМОЕ ЗНАЧЕНИЕ================================================
                                        Dim DUNorm As Double = 0
                                        Try
                                            ' DUNorm is the drop already present at the circuit
                                            ' start, taken from header row 0 column 14 without its
                                            ' "ΔUн=" prefix. If that cell is missing or unreadable
                                            ' it stays 0.
                                            DUNorm = DataGridView1.Rows(0).Cells(14).Value.ToString.Replace("ΔUн=", "").Replace(".", ",")
                                        Catch
                                        End Try
                                        '=========================================================================================================
                                        DataGridView1.Rows(N).Cells(14).Value = Format((Ummax / Un * 100 + DUNorm), "0.00")
                                        ' The displayed drop adds DUNorm, but the red test
                                        ' compares only this circuit's own percentage with
                                        ' TextBox57. For example, Ummax = 12 at Un = 400 is 3 %,
                                        ' shown as 4.50 with DUNorm = 1.5, and turns red only if
                                        ' TextBox57 is 3 or less.
                                        If Ummax / Un * 100 >= TextBox57.Text Then DataGridView1.Rows(N).Cells(14).Style.BackColor = Color.Red
                                        'ПРОВЕРКА НА ДОПУСТИМОСТЬ (ПОКРАСКА В КРАСНЫЙ)
                                        Try
                                            ' The tooltip gives each phase's drop percentage, each
                                            ' including DUNorm, so the largest phase behind the
                                            ' cell value can be seen.
                                            DataGridView1.Rows(N).Cells(14).ToolTipText = "ΔU должно быть < " + TextBox57.Text + " %" + Chr(13) + "ΔU1=" + Format((u1 / Un * 100 + DUNorm), "0.00").Replace(".", ",") + " %" + Chr(13) + "ΔU2=" + Format((u2 / Un * 100 + DUNorm), "0.00").Replace(".", ",") + " %" + Chr(13) + "ΔU3=" + Format((u3 / Un * 100 + DUNorm), "0.00").Replace(".", ",") + " %" 'падение напряжения ΔU
                                        Catch
                                        End Try
                                    Catch
                                    End Try



                                End If
                            End If
                        Next
                    Catch
                    End Try

                    ' Fills column 12 of each calculated row with the three-phase short-circuit
                    ' current in thousands of units, from Kt plus the line impedance up to that
                    ' row.
                    Try
                        Dim nomer5 As Integer = 1
                        Dim Rost5 As Double = 0
                        Dim Xost5 As Double = 0
                        Dim Il3L1 As Double = 0
                        Dim Rassto5 As Double = 0
                        For i = 1 To DataGridView1.RowCount - 1 Step +1
                            If Not DataGridView1.Rows(i).Cells(17).Value = Nothing Then
                                If DataGridView1.Rows(i).Cells(17).Value <> "" And (Not DataGridView1.Rows(i).Cells(18).Value = "Ответвительная линия") Then
                                    For b = nomer5 To i - 1 Step +1
                                        If Not DataGridView1.Rows(b).Cells(18).Value = "Ответвительная линия" Then
                                            ' Rassto5 adds each non-branch span's column 3 length
                                            ' divided by 1000 and is never reset, so it is the
                                            ' total distance from row 1.
                                            Rassto5 += DataGridView1.Rows(b).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                            Try
                                                ' The resistance is this span's column 5 value times
                                                ' the whole distance so far, not a sum of per-span
                                                ' resistances. The two agree only when every span
                                                ' has the same column 5 value. Reactance uses column
                                                ' 6 the same way.
                                                Rost5 = DataGridView1.Rows(b).Cells(5).Value.ToString.Replace(".", ",") * Rassto5
                                            Catch
                                                Rost5 = 0
                                            End Try
                                            Try
                                                Xost5 = DataGridView1.Rows(b).Cells(6).Value.ToString.Replace(".", ",") * Rassto5
                                            Catch
                                                Xost5 = 0
                                            End Try
                                            ' For example, Un = 400, Kt = 0.1155, a distance of
                                            ' 0.5, column 5 = 0.6 and column 6 = 0.3 give R = 0.3
                                            ' and X = 0.15, so |Z| ≈ 0.335. Then 400 /
                                            ' (1.732·(0.1155 + 0.335)) / 1000 ≈ 0.51.
                                            Il3L1 = Un / (Math.Sqrt(3) * (Kt + Math.Sqrt(Rost5 * Rost5 + Xost5 * Xost5))) / 1000
                                        End If
                                    Next
                                    nomer5 = i
                                    ' When a calculated row has no spans before it, such as row 1,
                                    ' Il3L1 keeps its last value: 0 for the first row, which
                                    ' therefore shows 0.00.
                                    DataGridView1.Rows(i).Cells(12).Value = Format((Il3L1), "0.00")
                                End If
                            End If
                        Next
                    Catch
                    End Try

                    ' Without any load row the run ends here. Values already written stay in the
                    ' grid, but the button is not marked done, so the next click recalculates.
                    If Irask = 0 Then
                        MsgBox("На данном участке НЕТ нагрузки!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")
                        Exit Sub
                    Else
                        ' The green colour set here is what makes later clicks return at the top
                        ' of the handler.
                        Button1.Text = "РАСЧЕТ ВЫПОЛНЕН"
                        Button1.BackColor = Color.Green
                        Try
                            For i = 1 To DataGridView1.RowCount - 1
                                ' Lists the name (column 0) of every row with a red current,
                                ' short-circuit, Iky or voltage-drop cell.
                                If DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red Or
                                    DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.Red Or
                                    DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.Red Or
                                    DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.Red Then
                                    NAime1 = NAime1 + DataGridView1.Rows(i).Cells(0).Value + " , "
                                End If
                            Next
                            ' Each name was added followed by " , ", so cutting the last three
                            ' characters removes the trailing separator. For example "5 , 7 , "
                            ' becomes "5 , 7".
                            If NAime1 <> "" Then NAime1 = "НЕ выполняются условия на опоре №:" + Chr(13) + NAime1.Substring(0, NAime1.Length - 3) + Chr(13)

                            For i = 1 To DataGridView1.RowCount - 1
                                ' Rows whose column 4 wire cell is red are listed under the
                                ' wire-missing-from-base message.
                                If DataGridView1.Rows(i).Cells(4).Style.BackColor = Color.Red Then NAimeNagr = NAimeNagr + DataGridView1.Rows(i).Cells(0).Value + " , "
                            Next
                            If NAimeNagr <> "" Then NAimeNagr = "В БАЗЕ отсутствует провод на опоре №:" + Chr(13) + NAimeNagr.Substring(0, NAimeNagr.Length - 3) + Chr(13)


                            ' Phase power imbalance is reported only outside the single-phase
                            ' mode. kk2..kn2 hold unscaled kW totals, where a three-phase load
                            ' adds a third to each phase and a single-phase load adds everything
                            ' to its own phase.
                            If FAZITNOST <> 2 Then
                                If Not (kk2 = ko2 And ko2 = kn2 And kk2 = kn2) Then
                                    NAimeFAZA = "Сумма нагрузки на фазах несимметрична:" + Chr(13) + "P1=" + Format(kk2, "0.00") + " кВт" + Chr(13) + "P2=" + Format(ko2, "0.00") + " кВт" + Chr(13) + "P3=" + Format(kn2, "0.00") + " кВт" + Chr(13)
                                End If
                            End If
                            ' After the drop pass the csopr and Uosv sums hold the cumulative drop
                            ' at the last calculated row. Per-phase percentages are reported only
                            ' when the phases differ, rebuilt with the same neutral correction and
                            ' DUNorm offset used for the cells.
                            If Not (csopr = csopr1 And csopr1 = csopr2 And csopr = csopr2) Then
                                Dim IU1 As Double = 0
                                Dim IU2 As Double = 0
                                Dim IU3 As Double = 0
                                If FAZITNOST = 4 Then
                                    IU1 = csopr + Uosv - 0.5 * (Uosv1 + Uosv2)
                                    IU2 = csopr1 + Uosv1 - 0.5 * (Uosv + Uosv2)
                                    IU3 = csopr2 + Uosv2 - 0.5 * (Uosv + Uosv1)
                                Else
                                    IU1 = csopr
                                    IU2 = csopr1
                                    IU3 = csopr2
                                End If
                                Dim DUNorma As Double = 0
                                Try
                                    DUNorma = DataGridView1.Rows(0).Cells(14).Value.ToString.Replace("ΔUн=", "").Replace(".", ",")
                                Catch
                                End Try
                                If Not FAZITNOST = 2 Then NAimeDU = "Потери напряжения:" + Chr(13) + "dU1=" + Format((IU1 / Un * 100 + DUNorma), "0.00") + " %" + Chr(13) + "dU2=" + Format((IU2 / Un * 100 + DUNorma), "0.00") + " %" + Chr(13) + "dU3=" + Format((IU3 / Un * 100 + DUNorma), "0.00") + " %" + Chr(13)

                            End If
                            ' The summary shows ComboBox8's text as the circuit number and then
                            ' every non-empty message part. Each part ends in a carriage return,
                            ' so empty parts add no blank lines.
                            MsgBox("Расчет цепи №" + ComboBox8.Text + " ВЫПОЛНЕН" + Chr(13) + NAime1 + NAimeNagr + NAimeFAZA + NAimeYY + NAimeDU + NAimeIN, MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")

                        Catch
                        End Try
                    End If
                Else 'ЕСЛИ СЕЧЕНИЯ "ВСЕ"
                    ' In the all-circuits mode Jek is looked up once and shared by every circuit.
                    Try

                        For i = 0 To plotnost.GetUpperBound(0) Step +1
                            If ComboBox7.Text = plotnost(i, 0) Then
                                Jek = plotnost(i, 1).Replace(".", ",")
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    ' FAZITNOST is set again for each circuit, because circuits in different
                    ' blocks may use different wires.
                    Dim FAZITNOST As Integer = 0
                    Try
                        ' Circuit p takes grid rows kol·(p−1) to kol·p−1: a header row first, then
                        ' its lines from the next row. With kol = 20 and p = 3 that is rows 40 to
                        ' 59, with header row 40. The loop starts at index 1 of ComboBox8 and runs
                        ' to the last item. All accumulators are reset here so circuits do not
                        ' mix.
                        For p = 1 To ComboBox8.Items.Count - 1 Step +1
                            Imax = 0
                            I1 = 0
                            I2 = 0
                            I3 = 0
                            SopSite1 = 0
                            SopSite2 = 0
                            SopSite3 = 0
                            Xsis1 = 0
                            Xsis2 = 0
                            Xsis3 = 0
                            kk2 = 0
                            ko2 = 0
                            kn2 = 0
                            FAZITNOST = 0

                            ' Each block is walked from its last line row back to its first, so
                            ' the running totals give the current through each point as in the
                            ' single-circuit path. This path applies no MASKO coefficients.
                            For i = kol - 1 To 1 Step -1 'проходим по линиям
                                If Not DataGridView1.Rows(i + kol * (p - 1)).Cells(18).Value = "Ответвительная линия" Then
                                    DataGridView1.Rows(i + kol * (p - 1)).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч"
                                    DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Style.BackColor = Color.White
                                    DataGridView1.Rows(i + kol * (p - 1)).Cells(12).Style.BackColor = Color.White
                                    DataGridView1.Rows(i + kol * (p - 1)).Cells(13).Style.BackColor = Color.White
                                    DataGridView1.Rows(i + kol * (p - 1)).Cells(14).Style.BackColor = Color.White
                                End If
                                ' The wire lookup on the block's first line row runs again for
                                ' every row. Its result is the same each time, since it depends
                                ' only on that one row.
                                Try
                                    For n = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 'ПРОХОДИМ ПО БАЗЕ
                                        If DataGridView1.Rows(1 + kol * (p - 1)).Cells(4).Value = Первоначальная_База.DataGridView5.Item(1, n).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, n).Value.ToString Then 'находим провод из Cmb5 в базе
                                            If Первоначальная_База.DataGridView5.Item(21, n).Value.ToString = "2" Then FAZITNOST = 2
                                            If Первоначальная_База.DataGridView5.Item(25, n).Value.ToString <> "" Or Первоначальная_База.DataGridView5.Item(26, n).Value.ToString <> "" Then FAZITNOST = 4
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                If Not DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value = Nothing Then
                                    If DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value <> "" Then
                                        Try
                                            cosn = DataGridView1.Rows(i + kol * (p - 1)).Cells(2).Value.ToString.Replace(".", ",") 'читаем COSφ нагрузки
                                            If FAZITNOST = 2 Then
                                                Iosv = DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Replace("(3ф.)", "").Replace("(1ф.№1)", "").Replace("(1ф.№2)", "").Replace("(1ф.№3)", "").Replace(".", ",") 'ЧИТАЕМ Iнагрузка
                                                I1 = I1 + Iosv * 1000 / (Un * (cosn))
                                                kk2 = kk2 + Iosv

                                                Try
                                                    If DataGridView1.Rows(i + kol * (p - 1)).Cells(0).Value.ToString.Contains("-") And DataGridView1(18, i + kol * (p - 1)).Value = "Ответвительная линия" Then
                                                        DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Value = Format(((Iosv * 1000) / (Un * (cosn))), "0.00").Replace(".", ",")
                                                        If ((Iosv * 1000) / (Un * (cosn))) > DataGridView1.Rows(i + kol * (p - 1)).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Style.BackColor = Color.Red
                                                        Iky = ((Iosv * 1000) / (Un * (cosn))) / Jek
                                                    End If
                                                Catch
                                                End Try

                                                Try
                                                    SopSite1 = SopSite1 + (Iosv * cosn)
                                                    Xsis1 = Xsis1 + Iosv

                                                    If Xsis2 = 0 And Xsis3 = 0 Then
                                                        DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^0^0"
                                                    Else
                                                        If Xsis2 = 0 Then
                                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^0^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                        End If
                                                        If Xsis3 = 0 Then
                                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^0"
                                                        End If
                                                        If Xsis2 <> 0 And Xsis3 <> 0 Then
                                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                        End If
                                                    End If
                                                Catch
                                                End Try
                                            Else 'ДЛЯ 4-проводки

                                                ' Here the tags are matched with a leading space, as
                                                ' in " (3ф.)", unlike the single-circuit path. A
                                                ' value whose tag has no space before it is treated
                                                ' as untagged.
                                                If DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Contains(" (3ф.)") Or (Not DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Contains(" (1ф.№1)") And Not DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Contains(" (1ф.№2)") And Not DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Contains(" (1ф.№3)")) Then

                                                    Iosv = DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Replace(" (3ф.)", "").Replace(".", ",")  'ЧИТАЕМ Iнагрузка
                                                    I1 = I1 + Iosv * 1000 / (Math.Sqrt(3) * Un * (cosn))
                                                    I2 = I2 + Iosv * 1000 / (Math.Sqrt(3) * Un * (cosn))
                                                    I3 = I3 + Iosv * 1000 / (Math.Sqrt(3) * Un * (cosn))
                                                    kk2 = kk2 + Iosv / 3
                                                    ko2 = ko2 + Iosv / 3
                                                    kn2 = kn2 + Iosv / 3

                                                    Try
                                                        If DataGridView1.Rows(i + kol * (p - 1)).Cells(0).Value.ToString.Contains("-") And DataGridView1(18, i + kol * (p - 1)).Value = "Ответвительная линия" Then
                                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Value = Format(((Iosv * 1000) / (Math.Sqrt(3) * Un * (cosn))), "0.00").Replace(".", ",")
                                                            If ((Iosv * 1000) / (Math.Sqrt(3) * Un * (cosn))) > DataGridView1.Rows(i + kol * (p - 1)).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Style.BackColor = Color.Red
                                                            Iky = ((Iosv * 1000) / (Math.Sqrt(3) * Un * (cosn))) / Jek
                                                        End If
                                                    Catch
                                                    End Try
                                                    Try
                                                        SopSite1 = SopSite1 + (Iosv / 3 * cosn)
                                                        Xsis1 = Xsis1 + Iosv / 3
                                                        SopSite2 = SopSite2 + (Iosv / 3 * cosn)
                                                        Xsis2 = Xsis2 + Iosv / 3
                                                        SopSite3 = SopSite3 + (Iosv / 3 * cosn)
                                                        Xsis3 = Xsis3 + Iosv / 3
                                                        DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")

                                                    Catch
                                                    End Try

                                                End If

                                                If DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Contains(" (1ф.№1)") Then

                                                    Iosv = DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Replace(" (1ф.№1)", "").Replace(".", ",") 'ЧИТАЕМ Iнагрузка
                                                    I1 = I1 + Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))
                                                    kk2 = kk2 + Iosv

                                                    Try
                                                        If DataGridView1.Rows(i + kol * (p - 1)).Cells(0).Value.ToString.Contains("-") And DataGridView1(18, i + kol * (p - 1)).Value = "Ответвительная линия" Then
                                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Value = Format((Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))), "0.00").Replace(".", ",")
                                                            If (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) > DataGridView1.Rows(i + kol * (p - 1)).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Style.BackColor = Color.Red
                                                            Iky = (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) / Jek
                                                        End If
                                                    Catch
                                                    End Try
                                                    Try
                                                        SopSite1 = SopSite1 + (Iosv * cosn)
                                                        Xsis1 = Xsis1 + Iosv
                                                        If Xsis2 = 0 And Xsis3 = 0 Then
                                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^0^0"
                                                        Else
                                                            If Xsis2 = 0 Then
                                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^0^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                            End If
                                                            If Xsis3 = 0 Then
                                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^0"
                                                            End If
                                                            If Xsis2 <> 0 And Xsis3 <> 0 Then
                                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                            End If
                                                        End If
                                                    Catch
                                                    End Try

                                                End If
                                                If DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Contains(" (1ф.№2)") Then

                                                    Iosv = DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Replace(" (1ф.№2)", "").Replace(".", ",") 'ЧИТАЕМ Iнагрузка
                                                    I2 = I2 + Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))
                                                    ko2 = ko2 + Iosv

                                                    Try
                                                        If DataGridView1.Rows(i + kol * (p - 1)).Cells(0).Value.ToString.Contains("-") And DataGridView1(18, i + kol * (p - 1)).Value = "Ответвительная линия" Then
                                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Value = Format((Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))), "0.00").Replace(".", ",")
                                                            If (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) > DataGridView1.Rows(i + kol * (p - 1)).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Style.BackColor = Color.Red
                                                            Iky = (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) / Jek
                                                        End If
                                                    Catch
                                                    End Try
                                                    Try
                                                        SopSite2 = SopSite2 + (Iosv * cosn)
                                                        Xsis2 = Xsis2 + Iosv
                                                        If Xsis1 = 0 And Xsis3 = 0 Then
                                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = "0^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^0"
                                                        Else
                                                            If Xsis1 = 0 Then
                                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = "0^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                            End If
                                                            If Xsis3 = 0 Then
                                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^0"
                                                            End If
                                                            If Xsis1 <> 0 And Xsis3 <> 0 Then
                                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                            End If
                                                        End If
                                                    Catch
                                                    End Try

                                                End If
                                                If DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Contains(" (1ф.№3)") Then

                                                    Iosv = DataGridView1.Rows(i + kol * (p - 1)).Cells(1).Value.ToString.Replace(" (1ф.№3)", "").Replace(".", ",") 'ЧИТАЕМ Iнагрузка
                                                    I3 = I3 + Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))
                                                    kn2 = kn2 + Iosv

                                                    Try
                                                        If DataGridView1.Rows(i + kol * (p - 1)).Cells(0).Value.ToString.Contains("-") And DataGridView1(18, i + kol * (p - 1)).Value = "Ответвительная линия" Then
                                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Value = Format((Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))), "0.00").Replace(".", ",")
                                                            If (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) > DataGridView1.Rows(i + kol * (p - 1)).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Style.BackColor = Color.Red
                                                            Iky = (Iosv * 1000 * Math.Sqrt(3) / (Un * (cosn))) / Jek
                                                        End If
                                                    Catch
                                                    End Try
                                                    Try
                                                        SopSite3 = SopSite3 + (Iosv * cosn)
                                                        Xsis3 = Xsis3 + Iosv
                                                        If Xsis1 = 0 And Xsis2 = 0 Then
                                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = "0^0^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                        Else
                                                            If Xsis1 = 0 Then
                                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = "0^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                            End If
                                                            If Xsis2 = 0 Then
                                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^0^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                            End If
                                                            If Xsis1 <> 0 And Xsis2 <> 0 Then
                                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value = Format(SopSite1 / Xsis1, "0.00").Replace(".", ",") + "^" + Format(SopSite2 / Xsis2, "0.00").Replace(".", ",") + "^" + Format(SopSite3 / Xsis3, "0.00").Replace(".", ",")
                                                            End If
                                                        End If
                                                    Catch
                                                    End Try

                                                End If

                                            End If
                                        Catch

                                        End Try
                                        '=====================================================================================================================
                                        Try
                                            ' Imax is not reset between rows of a circuit. The
                                            ' totals only grow on this backward walk, so the
                                            ' result is still the current row's largest phase
                                            ' current, unscaled.
                                            If I1 > Imax Then Imax = I1
                                            If I2 > Imax Then Imax = I2
                                            If I3 > Imax Then Imax = I3
                                            Iky = Imax / Jek
                                        Catch

                                        End Try
                                        Try
                                            ' Here a name containing "-" alone sends the results
                                            ' to the next non-branch row, without the column 18
                                            ' marker test used in the single-circuit path.
                                            If DataGridView1.Rows(i + kol * (p - 1)).Cells(0).Value.ToString.Contains("-") Then
                                                For T = i + kol * (p - 1) + 1 To DataGridView1.RowCount - 1 'НАХОДИМ НЕ "Ответвительную линию" кроме первой
                                                    If DataGridView1.Rows(T).Cells(18).Value <> "Ответвительная линия" Then
                                                        DataGridView1.Rows(T).Cells(11).Value = Format((Imax), "0.00").Replace(".", ",") 'ТОК линии (в ветке)
                                                        DataGridView1.Rows(T).Cells(17).Value = Format((I1), "0.00").Replace(".", ",") + "^" + Format((I2), "0.00").Replace(".", ",") + "^" + Format((I3), "0.00").Replace(".", ",")
                                                        If (Imax) > DataGridView1.Rows(T).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(T).Cells(11).Style.BackColor = Color.Red
                                                        DataGridView1.Rows(T).Cells(13).Value = Format((Iky), "0.00").Replace(".", ",") 'КУ
                                                        DataGridView1.Rows(T).Cells(16).Value = DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value
                                                        Try
                                                            If TextBox12.Text >= 1000 Then
                                                                If (Iky) > DataGridView1.Rows(T).Cells(15).Value.Replace(".", ",") Then DataGridView1.Rows(T).Cells(13).Style.BackColor = Color.Red
                                                            Else
                                                                DataGridView1.Rows(T).Cells(13).ToolTipText = "ПУЭ"
                                                            End If
                                                        Catch
                                                        End Try
                                                        DataGridView1.Rows(T).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                        DataGridView1.Rows(T).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                        DataGridView1.Rows(T).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                        DataGridView1.Rows(T).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                        Try
                                                            DataGridView1.Rows(T).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч" + Chr(13) + "I1=" + Format(I1, "0.00").Replace(".", ",") + " А" + Chr(13) + "I2=" + Format(I2, "0.00").Replace(".", ",") + " А" + Chr(13) + "I3=" + Format(I3, "0.00").Replace(".", ",") + " А"
                                                        Catch
                                                        End Try
                                                        Exit For
                                                    End If
                                                Next
                                            Else
                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Value = Format((Imax), "0.00").Replace(".", ",") 'ТОК линии
                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(17).Value = Format((I1), "0.00").Replace(".", ",") + "^" + Format((I2), "0.00").Replace(".", ",") + "^" + Format((I3), "0.00").Replace(".", ",")
                                                If (Imax) > DataGridView1.Rows(i + kol * (p - 1)).Cells(7).Value.Replace(".", ",") Then DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Style.BackColor = Color.Red
                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(13).Value = Format((Iky), "0.00").Replace(".", ",") 'КУ
                                                Try
                                                    If TextBox12.Text >= 1000 Then
                                                        If (Iky) > DataGridView1.Rows(i + kol * (p - 1)).Cells(15).Value.Replace(".", ",") Then DataGridView1.Rows(i + kol * (p - 1)).Cells(13).Style.BackColor = Color.Red
                                                    Else
                                                        DataGridView1.Rows(i + kol * (p - 1)).Cells(13).ToolTipText = "ПУЭ"

                                                    End If
                                                Catch
                                                End Try
                                                Try
                                                    DataGridView1.Rows(i + kol * (p - 1)).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч" + Chr(13) + "I1=" + Format(I1, "0.00").Replace(".", ",") + " А" + Chr(13) + "I2=" + Format(I2, "0.00").Replace(".", ",") + " А" + Chr(13) + "I3=" + Format(I3, "0.00").Replace(".", ",") + " А"
                                                Catch
                                                End Try
                                            End If
                                            DataGridView1.Columns(11).Visible = True
                                            DataGridView1.Columns(12).Visible = True
                                            DataGridView1.Columns(13).Visible = True
                                            DataGridView1.Columns(14).Visible = True
                                            ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
                                        Catch

                                        End Try
                                        Irask = 1
                                    End If
                                End If
                            Next

                        Next
                    Catch
                    End Try

                    ' The neutral-term sums and the second impedance pair are declared once, and
                    ' the per-circuit loop below resets the sums. PuterU2 and PuterU3 are always
                    ' assigned before use whenever FAZITNOST is 4.
                    Dim Uosv As Double = 0
                    Dim Uosv1 As Double = 0
                    Dim Uosv2 As Double = 0
                    Dim PuterU2 As Double = 0
                    Dim PuterU3 As Double = 0
                    Try
                        Dim nomer2 As Integer = 1
                        Dim PuterU As Double = 0
                        Dim PuterU1 As Double = 0
                        For p = 1 To ComboBox8.Items.Count - 1 Step +1
                            Ummax = 0
                            ' nomer2 starts at the circuit's first line row as an absolute grid
                            ' index, matching the absolute row index R used in the span loop.
                            nomer2 = kol * (p - 1) + 1
                            csopr = 0
                            csopr1 = 0
                            csopr2 = 0
                            Uosv = 0
                            Uosv1 = 0
                            Uosv2 = 0
                            FAZITNOST = 0
                            Try
                                For n = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 'ПРОХОДИМ ПО БАЗЕ
                                    If DataGridView1.Rows(1 + kol * (p - 1)).Cells(4).Value = Первоначальная_База.DataGridView5.Item(1, n).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, n).Value.ToString Then
                                        If Первоначальная_База.DataGridView5.Item(21, n).Value.ToString = "2" Then FAZITNOST = 2
                                        If Первоначальная_База.DataGridView5.Item(25, n).Value.ToString <> "" Or Первоначальная_База.DataGridView5.Item(26, n).Value.ToString <> "" Then FAZITNOST = 4
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            ' Walks the circuit's line rows forward and builds the drop up to each
                            ' calculated row, with the same formulas and neutral correction as the
                            ' single-circuit pass.
                            For i = 1 To kol - 1 Step +1 'ПРОХОДИМ ПО ЛИНИЯМ
                                If Not DataGridView1.Rows(i + kol * (p - 1)).Cells(18).Value = "Ответвительная линия" Then DataGridView1.Rows(i + kol * (p - 1)).Cells(14).ToolTipText = "ΔU должно быть < " + TextBox57.Text + " %"
                                If Not DataGridView1.Rows(i + kol * (p - 1)).Cells(17).Value = Nothing Then
                                    If DataGridView1.Rows(i + kol * (p - 1)).Cells(17).Value <> "" And Not (DataGridView1.Rows(i + kol * (p - 1)).Cells(18).Value = "Ответвительная линия") Then
                                        Dim list2 As String() = DataGridView1.Rows(i + kol * (p - 1)).Cells(16).Value.ToString.Split("^")
                                        Dim list3 As String() = DataGridView1.Rows(i + kol * (p - 1)).Cells(17).Value.ToString.Split("^")

                                        Dim cos1 As Double = list2(0).ToString.Replace(".", ",") 'ЧИТАЕМ Cosφ по фазам
                                        Dim cos2 As Double = list2(1).ToString.Replace(".", ",") 'ЧИТАЕМ Cosφ по фазам
                                        Dim cos3 As Double = list2(2).ToString.Replace(".", ",") 'ЧИТАЕМ Cosφ по фазам

                                        I1 = list3(0).ToString.Replace(".", ",") 'ЧИТАЕМ ТОК по фазам
                                        I2 = list3(1).ToString.Replace(".", ",") 'ЧИТАЕМ ТОК по фазам
                                        I3 = list3(2).ToString.Replace(".", ",") 'ЧИТАЕМ ТОК по фазам
                                        Dim u1, u2, u3 As Double

                                        For R = nomer2 To i + kol * (p - 1) - 1 Step +1
                                            If Not DataGridView1.Rows(R).Cells(18).Value = "Ответвительная линия" Then
                                                Try
                                                    PuterU = DataGridView1.Rows(R).Cells(5).Value.ToString.Replace(".", ",") * DataGridView1.Rows(R).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                                Catch
                                                    PuterU = 0
                                                End Try
                                                Try
                                                    PuterU1 = DataGridView1.Rows(R).Cells(6).Value.ToString.Replace(".", ",") * DataGridView1.Rows(R).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                                Catch
                                                    PuterU1 = 0
                                                End Try
                                                If FAZITNOST = 4 Then
                                                    Try
                                                        PuterU2 = DataGridView1.Rows(R).Cells(9).Value.ToString.Replace(".", ",") * DataGridView1.Rows(R).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                                    Catch
                                                        PuterU2 = 0
                                                    End Try
                                                    Try
                                                        PuterU3 = DataGridView1.Rows(R).Cells(10).Value.ToString.Replace(".", ",") * DataGridView1.Rows(R).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                                    Catch
                                                        PuterU3 = 0
                                                    End Try
                                                    Try
                                                        Uosv += Math.Sqrt(3) * I1 * (PuterU2 * cos1 + PuterU3 * Math.Sqrt(1 - cos1 ^ 2))
                                                        Uosv1 += Math.Sqrt(3) * I2 * (PuterU2 * cos2 + PuterU3 * Math.Sqrt(1 - cos2 ^ 2))
                                                        Uosv2 += Math.Sqrt(3) * I3 * (PuterU2 * cos3 + PuterU3 * Math.Sqrt(1 - cos3 ^ 2))
                                                    Catch
                                                    End Try
                                                End If
                                                If FAZITNOST = 2 Then
                                                    Try
                                                        csopr += 2 * I1 * (PuterU * cos1 + PuterU1 * Math.Sqrt(1 - cos1 ^ 2))
                                                        csopr1 += 2 * I2 * (PuterU * cos2 + PuterU1 * Math.Sqrt(1 - cos2 ^ 2))
                                                        csopr2 += 2 * I3 * (PuterU * cos3 + PuterU1 * Math.Sqrt(1 - cos3 ^ 2))
                                                    Catch
                                                    End Try
                                                Else
                                                    Try
                                                        csopr += Math.Sqrt(3) * I1 * (PuterU * cos1 + PuterU1 * Math.Sqrt(1 - cos1 ^ 2))
                                                        csopr1 += Math.Sqrt(3) * I2 * (PuterU * cos2 + PuterU1 * Math.Sqrt(1 - cos2 ^ 2))
                                                        csopr2 += Math.Sqrt(3) * I3 * (PuterU * cos3 + PuterU1 * Math.Sqrt(1 - cos3 ^ 2))
                                                    Catch
                                                    End Try
                                                End If

                                            End If
                                        Next
                                        u1 = 0
                                        u2 = 0
                                        u3 = 0
                                        If FAZITNOST = 4 Then
                                            u1 = csopr + Uosv - 0.5 * (Uosv1 + Uosv2)
                                            u2 = csopr1 + Uosv1 - 0.5 * (Uosv + Uosv2)
                                            u3 = csopr2 + Uosv2 - 0.5 * (Uosv + Uosv1)
                                        Else
                                            u1 = csopr
                                            u2 = csopr1
                                            u3 = csopr2
                                        End If

                                        nomer2 = i
                                        Ummax = 0
                                        Try
                                            If u1 > Ummax Then Ummax = u1
                                            If u2 > Ummax Then Ummax = u2
                                            If u3 > Ummax Then Ummax = u3

                                            '=================================================НОРМ ДОПУСТИМОЕ ЗНАЧЕНИЕ================================================
                                            Dim DUNorm As Double = 0
                                            Try
                                                ' DUNorm comes from this circuit's own header row,
                                                ' so each block can start from a different existing
                                                ' drop.
                                                DUNorm = DataGridView1.Rows(kol * (p - 1)).Cells(14).Value.ToString.Replace("ΔUн=", "").Replace(".", ",")
                                            Catch
                                            End Try
                                            '=========================================================================================================
                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(14).Value = Format((Ummax / Un * 100 + DUNorm), "0.00")
                                            If Ummax / Un * 100 >= TextBox57.Text Then DataGridView1.Rows(i + kol * (p - 1)).Cells(14).Style.BackColor = Color.Red
                                            'ПРОВЕРКА НА ДОПУСТИМОСТЬ (ПОКРАСКА В КРАСНЫЙ)
                                            Try
                                                DataGridView1.Rows(i + kol * (p - 1)).Cells(14).ToolTipText = "ΔU должно быть < " + TextBox57.Text + " %" + Chr(13) + "ΔU1=" + Format((u1 / Un * 100 + DUNorm), "0.00").Replace(".", ",") + " %" + Chr(13) + "ΔU2=" + Format((u2 / Un * 100 + DUNorm), "0.00").Replace(".", ",") + " %" + Chr(13) + "ΔU3=" + Format((u3 / Un * 100 + DUNorm), "0.00").Replace(".", ",") + " %" 'падение напряжения ΔU
                                            Catch
                                            End Try
                                        Catch
                                        End Try
                                        ' The next span range starts at this row as an absolute
                                        ' grid index. This replaces the relative value assigned a
                                        ' few statements earlier.
                                        nomer2 = i + kol * (p - 1)
                                    End If
                                End If
                            Next

                        Next
                    Catch
                    End Try

                    ' The short-circuit pass runs per circuit, reading each block's starting Iкз
                    ' from its header row. A zero or unreadable value asks again for that circuit,
                    ' and answering No ends the whole handler.
                    Try
                        For p = 1 To ComboBox8.Items.Count - 1 Step +1
                            Try
                                Ikz = DataGridView1.Rows(kol * (p - 1)).Cells(12).Value.ToString.Replace(".", ",").Replace("Iн=", "") * 1000 'расчетный ток КОРОТКОГО ЗАМЫКАНИЯ(Iкз)
                                If Ikz = 0 Then
                                    Dim messageBoxText = "Начальный Iкз=0, сопротивление системы принимаем =0 Ом, ПРОДОЛЖИТЬ???" 'текст в месседжбоксе
                                    Dim caption = "Сообщение" 'заголовок
                                    Dim button = MsgBoxStyle.YesNoCancel 'кнопки
                                    'st.result это рузельтат работы месседжбокса
                                    Dim result = MsgBox(messageBoxText, button + vbExclamation + TopMostMsg, caption)
                                    If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then
                                        Exit Sub
                                    End If
                                End If
                                If Ikz <> 0 Then Kt = Un / (Math.Sqrt(3) * Ikz) Else Kt = 0
                            Catch
                                Try
                                    Dim messageBoxText = "Начальный Iкз=0, сопротивление системы принимаем =0 Ом, ПРОДОЛЖИТЬ???" 'текст в месседжбоксе
                                    Dim caption = "Сообщение" 'заголовок
                                    Dim button = MsgBoxStyle.YesNoCancel 'кнопки
                                    'st.result это рузельтат работы месседжбокса
                                    Dim result = MsgBox(messageBoxText, button + vbExclamation + TopMostMsg, caption)
                                    If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then
                                        Exit Sub
                                    End If
                                    Kt = 0
                                Catch
                                End Try
                            End Try
                            '==========================================================
                            Try
                                ' Rassto and the impedance variables are declared inside the
                                ' circuit loop, so each circuit's distance starts from 0 at its
                                ' first line row.
                                Dim nomer1 As Integer = kol * (p - 1) + 1
                                Dim Rosv1 As Double = 0
                                Dim Xosv1 As Double = 0
                                Dim Itoku1 As Double = 0
                                Dim Rassto As Double = 0
                                For i = 1 To kol - 1 Step +1
                                    If Not DataGridView1.Rows(i + kol * (p - 1)).Cells(17).Value = Nothing Then
                                        If DataGridView1.Rows(i + kol * (p - 1)).Cells(17).Value <> "" And Not (DataGridView1.Rows(i + kol * (p - 1)).Cells(18).Value = "Ответвительная линия") Then
                                            For j = nomer1 To i + kol * (p - 1) - 1 Step +1
                                                If Not DataGridView1.Rows(j).Cells(18).Value = "Ответвительная линия" Then
                                                    ' As in the single-circuit pass, the impedance is
                                                    ' this span's per-length values times the whole
                                                    ' distance so far.
                                                    Rassto += DataGridView1.Rows(j).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                                    Try
                                                        Rosv1 = DataGridView1.Rows(j).Cells(5).Value.ToString.Replace(".", ",") * Rassto
                                                    Catch
                                                        Rosv1 = 0
                                                    End Try
                                                    Try
                                                        Xosv1 = DataGridView1.Rows(j).Cells(6).Value.ToString.Replace(".", ",") * Rassto
                                                    Catch
                                                        Xosv1 = 0
                                                    End Try
                                                    ' The result is Un / (√3·(Kt + |Z|)) / 1000, written
                                                    ' to column 12 of the calculated row that closes the
                                                    ' span range.
                                                    Itoku1 = Un / (Math.Sqrt(3) * (Kt + Math.Sqrt(Rosv1 * Rosv1 + Xosv1 * Xosv1))) / 1000
                                                End If
                                            Next
                                            nomer1 = i + kol * (p - 1)
                                            DataGridView1.Rows(i + kol * (p - 1)).Cells(12).Value = Format(Itoku1, "0.00")

                                        End If
                                    End If
                                Next
                            Catch
                            End Try
                            '==========================================================
                        Next


                    Catch
                    End Try
                    ' One flag covers every circuit, so the no-load message appears only when none
                    ' of the circuits had any load.
                    If Irask = 0 Then
                        MsgBox("На данном участке НЕТ нагрузки!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")
                        Exit Sub
                    Else
                        Button1.Text = "РАСЧЕТ ВЫПОЛНЕН"
                        Button1.BackColor = Color.Green
                        Try
                            Dim NAime As String = ""
                            ' Builds one message with a "done" line per circuit number, followed
                            ' by that circuit's rows with red result cells and red wire cells. The
                            ' lists are cleared after each circuit so they do not carry over to
                            ' the next.
                            For p = 1 To ComboBox8.Items.Count - 1 Step +1
                                For i = 1 To kol - 1
                                    If DataGridView1.Rows(i + kol * (p - 1)).Cells(11).Style.BackColor = Color.Red Or
                                        DataGridView1.Rows(i + kol * (p - 1)).Cells(12).Style.BackColor = Color.Red Or
                                        DataGridView1.Rows(i + kol * (p - 1)).Cells(13).Style.BackColor = Color.Red Or
                                        DataGridView1.Rows(i + kol * (p - 1)).Cells(14).Style.BackColor = Color.Red Then
                                        NAime1 = NAime1 + DataGridView1.Rows(i + kol * (p - 1)).Cells(0).Value + " , "
                                    End If
                                Next
                                ' Cuts the trailing " , " and adds the heading, as in the
                                ' single-circuit summary.
                                If NAime1 <> "" Then NAime1 = "НЕ выполняются условия на опоре №:" + Chr(13) + NAime1.Substring(0, NAime1.Length - 3) + Chr(13)
                                For i = 1 To kol - 1
                                    If DataGridView1.Rows(i + kol * (p - 1)).Cells(4).Style.BackColor = Color.Red Then NAimeNagr = NAimeNagr + DataGridView1.Rows(i + kol * (p - 1)).Cells(0).Value + " , "
                                Next
                                If NAimeNagr <> "" Then NAimeNagr = "В БАЗЕ отсутствует провод на опоре №:" + Chr(13) + NAimeNagr.Substring(0, NAimeNagr.Length - 3) + Chr(13)
                                NAime = NAime + "Расчет цепи №" + CStr(p) + " ВЫПОЛНЕН" + Chr(13) + NAime1 + NAimeNagr + NAimeFAZA
                                NAime1 = ""
                                NAimeNagr = ""
                                NAimeFAZA = ""
                            Next
                            MsgBox(NAime, MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")

                        Catch
                        End Try
                    End If
                End If

            Catch

            End Try
        Finally
            ' Runs on every exit, including validation failures and declined prompts, so the grid
            ' never stays hidden and koff never stays at 1.
            DataGridView1.Visible = True
            koff = 0
        End Try
    End Sub


End Class

' Runs the mechanical calculation for one wire span when ToolStripButton28 is clicked. It checks
' the form inputs, builds specific loads for the wire's weight, ice and wind, picks the governing
' state from three critical spans, solves the state equation for six climatic cases, and fills
' DataGridView11, DataGridView12 and the installation table DataGridView15. Control runs top to
' bottom inside one outer Try; each failed input check shows a message and jumps to label 999,
' where the suspension heights saved at entry are written back into TextBox20 and TextBox28. The
' shared array masrez collects inputs and results as strings at fixed indexes, while the fields
' fmax, Qm, Vm and rezh hold the governing sag, stress, load and mode text for later use. Only
' when the minimum clearance holds (postr = 0) does REZKOF become 1, row rr of DataGridView17 get
' updated, and PODBOR and ARMATURA run.
Imports AxAcroPDFLib
Imports System.Data.SqlServerCe
Imports DocumentFormat.OpenXml.Packaging
Imports A = DocumentFormat.OpenXml.Drawing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports PIC = DocumentFormat.OpenXml.Drawing.Pictures
Imports Newtonsoft.Json
Imports System.Data.SQLite
Imports System.Management
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Reads every input from the form's text boxes and grids, not from sender or e. Decimal text
    ''' goes through Replace(".", ",") before each implicit conversion to Double, so parsing relies
    ''' on a culture whose decimal separator is a comma; cells read without that step must already
    ''' use the comma.
    ''' </summary>
    Private Sub ToolStripButton28_Click(sender As Object, e As EventArgs) Handles ToolStripButton28.Click
        ' ZamO and ZamONgr keep the heights exactly as typed. Further down, both boxes get the
        ' smallest attachment offset added to them, and label 999 copies these saved strings back,
        ' so the raised values do not remain in the boxes after the handler returns.
        Dim ZamO As String
        Dim ZamONgr As String

        ZamO = TextBox20.Text
        ZamONgr = TextBox28.Text


        ' With the MOZHNO99 flag of Первоначальная at 1, nothing is calculated. The jump also
        ' skips the REZKOF = 0 reset below, so the test after label 999 acts on whatever REZKOF an
        ' earlier run left.
        If Первоначальная.MOZHNO99 = 1 Then
            GoTo 999
        End If

        ' PODVEC stays 1 through the whole calculation, while the height boxes are rewritten. It
        ' drops to 0 only at the very end, after label 999.
        PODVEC = 1
        Try

            ' REZKOF stays 0 until the clearance check succeeds near the end. The tail of the
            ' method hides ToolStripButton29 whenever REZKOF is still 0.
            REZKOF = 0
            Dim gV, Gy, Ggo, gGV, Ue, L1, L2, B1, B3, Dk, Eiv, Cy, m, Cn, srn, Kg0 As Double
            ' Kw enters only the ice load Gy, as a fixed factor of 0.9.
            Dim Kw As Double = 0.9
            Dim alfaV, Ksn, bsn, alfaBB, Q0, Rob, d As Double
            Dim Gp1, Gtmin, bek, bel, bem, ggz1, ggz2, Gt1, Gt0, Gv01, Gt1t, Gv02t, rez, n1, n4 As Double
            Dim postr As Integer = 0
            Dim debug As String = ""
            Dim mingab0 As String = ""
            Dim mingab As Double
            Dim otl As Double
            Dim k As Integer

            DataGridView9.CurrentCell = Nothing
            DataGridView14.CurrentCell = Nothing

            ' fmax is reset here and again before the sag step. If it is still 0 near the end, the
            ' DataGridView17 row is cleared instead of filled.
            fmax = 0

            ' Every phase name in column 3 of DataGridView8 needs a geometry row: DataGridView50
            ' is searched on column 3 and DataGridView51 on column 0. A matching row with either
            ' geometry cell empty stops the run at once. A filled match sets qq11 and ends that
            ' grid's search, so only the first match in each grid counts. A phase found in neither
            ' grid leaves qq11 at 0 and fails. An exception inside this check is swallowed and the
            ' calculation continues.
            Try
                DataGridView50.ClearSelection()
                DataGridView50.CurrentCell = Nothing
                DataGridView51.ClearSelection()
                DataGridView51.CurrentCell = Nothing

                For ww = 0 To DataGridView8.RowCount - 1
                    Dim namefaza As String = ""
                    namefaza = DataGridView8(3, ww).Value
                    Dim qq11 As Integer = 0
                    For q = 0 To DataGridView50.Rows.Count - 1
                        If namefaza = DataGridView50(3, q).Value Then
                            If DataGridView50(1, q).Value = "" Or DataGridView50(2, q).Value = "" Then
                                MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo 999
                            Else
                                qq11 = 1
                                Exit For
                            End If
                        End If
                    Next
                    For q = 0 To DataGridView51.Rows.Count - 1
                        If namefaza = DataGridView51(0, q).Value Then
                            If DataGridView51(2, q).Value = "" Or DataGridView51(3, q).Value = "" Then
                                MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo 999
                            Else
                                qq11 = 1
                                Exit For
                            End If
                        End If
                    Next
                    If qq11 = 0 Then
                        MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 999
                    End If
                Next
            Catch ex As Exception

            End Try

            Dim sip3 As Integer = 0

            ' Takes the first row of DataGridView8 whose check box in column 2 is set. Its phase
            ' name drives the offset search below. If its column 0 name contains TELREVAN-3, sip3
            ' is set, which later forces Gtmin = 0.75 * Gp1 whatever d is.
            Try
                Dim nfaz As String = ""
                For i = 0 To DataGridView8.Rows.Count - 1
                    If DataGridView8(2, i).Value = True Then
                        nfaz = DataGridView8(3, i).Value
                        If DataGridView8(0, i).Value.ToString.Contains("TELREVAN-3") Then
                            sip3 = 1
                        End If
                        Exit For
                    End If
                Next
                If nfaz <> "" Then
                    ' min1 is held as text with the sentinel "1000000" and compared through CDbl.
                    ' Offsets of the chosen phase from both grids compete: column 1 in
                    ' DataGridView50 and column 2 in DataGridView51. For rows holding 600 and 450
                    ' the result is "450". If nothing matches, the sentinel survives and the
                    ' heights are left alone.
                    Dim min1 As String = "1000000"
                    For q = 0 To DataGridView50.Rows.Count - 1
                        If nfaz = DataGridView50(3, q).Value Then
                            If CDbl(DataGridView50(1, q).Value) < CDbl(min1) Then
                                min1 = DataGridView50(1, q).Value
                            End If
                        End If
                    Next

                    For q = 0 To DataGridView51.Rows.Count - 1
                        If nfaz = DataGridView51(0, q).Value Then
                            If CDbl(DataGridView51(2, q).Value) < CDbl(min1) Then
                                min1 = DataGridView51(2, q).Value
                            End If
                        End If
                    Next

                    ' Text + Double adds numerically here: the box text is converted to Double,
                    ' min1 / 1000 is added and the sum is written back as text. A height of 8 with
                    ' min1 450 becomes 8.45, shown with the current decimal separator. All later
                    ' steps, including the heights copied into DataGridView17, see these raised
                    ' values until label 999 restores ZamO and ZamONgr.
                    If min1 <> "1000000" Then
                        TextBox20.Text = TextBox20.Text + min1 / 1000
                        TextBox28.Text = TextBox28.Text + min1 / 1000
                    End If
                End If
            Catch ex As Exception

            End Try

            Dim tnaib As Double

            Try
                ' tnaib comes from row 6 of DataGridView9. It becomes the first temperature column
                ' of the installation table and masrez(61); if the read fails, it stays 0.
                tnaib = DataGridView9(1, 6).Value.ToString.Replace(".", ",")
            Catch ex As Exception

            End Try

            Try
                ' All 101 slots, 0 to 100, are emptied. masrez(62) is later built by appending to
                ' its current text, and masrez(100) is the highest index written.
                For i = 0 To 100
                    masrez(i) = ""
                Next
                REZKOF = 0
            Catch ex As Exception

            End Try

            Try
                masrez(32) = ComboBox9.Text
            Catch ex As Exception

            End Try

            ' The span length must be present and not "0"; otl and masrez(0) below are read from
            ' the same box.
            Try
                If TextBox32.Text = "0" Or TextBox32.Text = "" Then
                    MsgBox("Заполни длину между опорами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()
                    DataGridView15.Rows.Clear()
                    Try
                        ' Trims DataGridView15 back to its first column. RemoveAt(k) removes
                        ' column 1 each time: k is set to 0 and Next raises it to 1 again, and the
                        ' loop exits once one column is left. The bound is fixed when the loop
                        ' starts, so a grid with one column or none is left as it is. The same
                        ' block recurs before the early exits below.
                        For k = 1 To DataGridView15.Columns.Count - 1
                            DataGridView15.Columns.RemoveAt(k)
                            k = 0
                            If DataGridView15.Columns.Count = 1 Then Exit For
                        Next
                    Catch ex As Exception

                    End Try
                    TextBox32.Focus()
                    GoTo 999
                End If
            Catch ex As Exception

            End Try

            ' otl is the span length used by the formulas below. An unparsable value throws to the
            ' outer Catch and the run ends at label 999.
            otl = TextBox32.Text.Replace(".", ",")

            Try

                masrez(0) = TextBox32.Text.Replace(".", ",")


            Catch ex As Exception

            End Try


            Try
                ' Clears earlier results and hides the plotting controls. DataGridView16 gets a
                ' single zero row with headers naming support TextBox30, so a run that stops early
                ' leaves no stale figures there.
                DataGridView11.Rows.Clear()
                DataGridView12.Rows.Clear()
                DataGridView15.Rows.Clear()
                PictureBox1.Image = Nothing
                TrackBar1.Visible = False
                TextBox35.Visible = False
                TextBox36.Visible = False
                Button7.Visible = False
                DataGridView16.Visible = False
                Try
                    DataGridView16.Rows.Clear()
                    DataGridView16.RowCount = 1
                    DataGridView16.Columns(0).HeaderText = "Расстояние от опоры №" & TextBox30.Text & " до пересечения, м"
                    DataGridView16(0, 0).Value = "0"
                    DataGridView16.Columns(1).HeaderText = "Отметка пересечения, м"
                    DataGridView16(1, 0).Value = "0"
                    DataGridView16.Columns(2).HeaderText = "Габарит, м"
                    DataGridView16(2, 0).Value = "0"
                    DataGridView16.ClearSelection()
                    DataGridView16.CurrentCell = Nothing
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

            ' Checks column 1 of DataGridView9 from row 0 to RowCount - 4, so a 15-row grid is
            ' checked up to row 11. When row 10 carries the permissible-stress caption, row 3 may
            ' be blank, and an extra stress test applies while row 10 or 11 is blank. With any
            ' other caption, rows 3 and 11 may be blank. The same caption decides later how Gp1
            ' and Gtmin are read.
            Try
                For i = 0 To DataGridView9.Rows.Count - 4
                    If DataGridView9(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)" Then
                        If i = 3 Then
                        ElseIf DataGridView9(1, i).Value = "" Then
                            MsgBox("Заполните параметры провода / кабеля!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            DataGridView11.Rows.Clear()
                            DataGridView12.Rows.Clear()
                            DataGridView15.Rows.Clear()
                            Try
                                For k = 1 To DataGridView15.Columns.Count - 1
                                    DataGridView15.Columns.RemoveAt(k)
                                    k = 0
                                    If DataGridView15.Columns.Count = 1 Then Exit For
                                Next
                            Catch ex As Exception

                            End Try
                            TabControl4.SelectedIndex = 0
                            GoTo 999
                        End If
                        If DataGridView9(1, 10).Value = "" Or DataGridView9(1, 11).Value = "" Then

                            If DataGridView9(1, i).Value = "" Then
                                MsgBox("Заполните напряжения в проводе!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                DataGridView11.Rows.Clear()
                                DataGridView12.Rows.Clear()
                                DataGridView15.Rows.Clear()
                                Try
                                    For k = 1 To DataGridView15.Columns.Count - 1
                                        DataGridView15.Columns.RemoveAt(k)
                                        k = 0
                                        If DataGridView15.Columns.Count = 1 Then Exit For
                                    Next
                                Catch ex As Exception

                                End Try
                                TabControl4.SelectedIndex = 0
                                GoTo 999
                            End If
                        End If
                    Else
                        If i = 3 Or i = 11 Then
                        ElseIf DataGridView9(1, i).Value = "" Then
                            MsgBox("Заполните параметры провода / кабеля!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            DataGridView11.Rows.Clear()
                            DataGridView12.Rows.Clear()
                            DataGridView15.Rows.Clear()
                            Try
                                For k = 1 To DataGridView15.Columns.Count - 1
                                    DataGridView15.Columns.RemoveAt(k)
                                    k = 0
                                    If DataGridView15.Columns.Count = 1 Then Exit For
                                Next
                            Catch ex As Exception

                            End Try
                            TabControl4.SelectedIndex = 0
                            GoTo 999
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                ' Both suspension heights must differ from the text "0"; the box that fails gets
                ' the focus.
                If TextBox20.Text = "0" Then

                    MsgBox("Заполните высоту подвески провода/кабеля!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()
                    DataGridView15.Rows.Clear()
                    Try
                        For k = 1 To DataGridView15.Columns.Count - 1
                            DataGridView15.Columns.RemoveAt(k)
                            k = 0
                            If DataGridView15.Columns.Count = 1 Then Exit For
                        Next
                    Catch ex As Exception

                    End Try
                    TabControl4.SelectedIndex = 0
                    TextBox20.Focus()
                    GoTo 999
                ElseIf TextBox28.Text = "0" Then

                    MsgBox("Заполните высоту подвески провода/кабеля!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()
                    DataGridView15.Rows.Clear()
                    Try
                        For k = 1 To DataGridView15.Columns.Count - 1
                            DataGridView15.Columns.RemoveAt(k)
                            k = 0
                            If DataGridView15.Columns.Count = 1 Then Exit For
                        Next
                    Catch ex As Exception

                    End Try
                    TabControl4.SelectedIndex = 0
                    TextBox28.Focus()
                    GoTo 999
                End If
            Catch ex As Exception

            End Try

            Try
                ' gV is the wire's weight load: 9.81 times the row 0 mass divided by 1000, so a
                ' mass of 100 gives 0.981. It is later divided by d and reused as the load of the
                ' plain-weight cases.
                B1 = DataGridView9(1, 0).Value  'Масса провода
                gV = 9.81 * B1 / 1000
                Try
                    masrez(13) = DataGridView9(1, 0).Value.ToString.Replace(".", ",")
                    ' masrez(14) gets the name of the first checked wire in DataGridView8, the
                    ' same row that was picked for sip3.
                    For i = 0 To DataGridView8.Rows.Count - 1
                        If DataGridView8(2, i).Value = True Then
                            masrez(14) = DataGridView8(0, i).Value.ToString.Replace(".", ",")
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' B3 is the row 1 value that the later check calls the wire diameter. Dk and Eiv
                ' are fixed at 1, so they leave the ice formula unchanged.
                B3 = DataGridView9(1, 1).Value
                Dk = 1
                Eiv = 1

                Try
                    masrez(15) = DataGridView9(1, 1).Value.ToString.Replace(".", ",")
                Catch ex As Exception

                End Try

                ' Kg0 is the ice wall thickness. It sets the ice load Gy and widens the diameter
                ' to B3 + 2 * Kg0 in Ue.
                If TextBox6.Text = "" Then
                    MsgBox("Заполните толщину стенки льда!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()
                    DataGridView15.Rows.Clear()
                    Try
                        For k = 1 To DataGridView15.Columns.Count - 1
                            DataGridView15.Columns.RemoveAt(k)
                            k = 0
                            If DataGridView15.Columns.Count = 1 Then Exit For
                        Next
                    Catch ex As Exception

                    End Try
                    TabControl6.SelectedIndex = 0
                    TextBox6.Focus()
                    GoTo 999
                Else
                    Kg0 = TextBox6.Text.Replace(".", ",")
                End If

                Try

                    masrez(1) = TextBox6.Text.Replace(".", ",")
                    masrez(2) = ComboBox3.Text

                Catch ex As Exception

                End Try

                ' Rows 4 to 7 of DataGridView14 give the four coefficients of the ice load.
                ' Further down, srn, Cn and Cy are reloaded from rows 3, 2 and 1 for the wind
                ' loads, so Gy has to be computed before that reload.
                m = DataGridView14(1, 5).Value.ToString.Replace(".", ",")
                Cy = DataGridView14(1, 4).Value.ToString.Replace(".", ",")
                Cn = DataGridView14(1, 6).Value.ToString.Replace(".", ",")
                srn = DataGridView14(1, 7).Value.ToString.Replace(".", ",")
                ' Ice load per metre: pi times Kw times Kg0 * (B3 + Kg0), times 9.81 * 0.001 and
                ' the coefficients. With Kg0 = 10, B3 = 10 and all coefficients 1 it is pi * 0.9 *
                ' 10 * 20 * 0.00981, about 5.55.
                Gy = 3.141592653589793 * Kw * Kg0 * Dk * Eiv * (B3 + Dk * Eiv * Kg0) * 9.81 * 0.001 * Cy * m * Cn * srn
                ' Ggo is weight plus ice without wind; with gV 0.981 and Gy 5.55 it is about 6.53.
                Ggo = gV + Gy

                Try
                    masrez(24) = DataGridView14(1, 0).Value.ToString.Replace(".", ",")
                    masrez(25) = DataGridView14(1, 1).Value.ToString.Replace(".", ",")
                    masrez(26) = DataGridView14(1, 2).Value.ToString.Replace(".", ",")
                    masrez(27) = DataGridView14(1, 3).Value.ToString.Replace(".", ",")
                    masrez(31) = DataGridView14(1, 7).Value.ToString.Replace(".", ",")
                Catch ex As Exception

                End Try


                ' Wind pressure breakpoints and the matching alfaV factor, stored as text with
                ' comma decimals and converted on use. Between breakpoints alfaV is interpolated
                ' linearly; outside them it is clamped to the end values 1 and 0.70.
                Dim massiv0(,) As String

                massiv0 = {
{"200", "1"},
{"240", "0,94"},
{"280", "0,88"},
{"300", "0,85"},
{"320", "0,83"},
{"360", "0,8"},
{"400", "0,76"},
{"500", "0,71"},
{"580", "0,70"}
}
                Try
                    ' Pressure comes from TextBox5. If that box is empty, it is derived from the
                    ' speed in TextBox4 as speed squared over 1.6, so 20 gives 250.
                    Dim Vsip As Double = 0
                    If TextBox5.Text = "" Then
                        If TextBox4.Text = "" Then
                            MsgBox("Заполните ветровое давление или скорость ветра!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            TextBox5.Focus()
                            TabControl6.SelectedIndex = 0
                            DataGridView11.Rows.Clear()
                            DataGridView12.Rows.Clear()
                            DataGridView15.Rows.Clear()
                            Try
                                For k = 1 To DataGridView15.Columns.Count - 1
                                    DataGridView15.Columns.RemoveAt(k)
                                    k = 0
                                    If DataGridView15.Columns.Count = 1 Then Exit For
                                Next
                            Catch ex As Exception

                            End Try
                            GoTo 999
                        Else
                            Vsip = TextBox4.Text * TextBox4.Text / 1.6
                        End If
                    Else
                        Vsip = TextBox5.Text
                    End If

                    ' The first row only catches values below 200. Each later row i interpolates
                    ' between rows i - 1 and i as soon as the value is at most its breakpoint; for
                    ' 250 that is row 2: 0.88 + (250 - 280) * (0.94 - 0.88) / (240 - 280) = 0.925.
                    ' Exactly 200 falls through to row 1 and still yields 1, and anything from 580
                    ' up takes 0.70. If a read fails, alfaV stays 0 and so do both wind loads.
                    For i As Integer = 0 To massiv0.GetUpperBound(0)
                        Dim checkValue As Double = massiv0(i, 0)
                        If i = 0 And Vsip < checkValue Then
                            alfaV = massiv0(i, 1)
                            Exit For
                        ElseIf i <> 0 And Vsip <= checkValue Then
                            Dim checkPrev As Double = massiv0(i - 1, 0)
                            alfaV = massiv0(i, 1) + (Vsip - checkValue) * (massiv0(i - 1, 1) - massiv0(i, 1)) / (checkPrev - checkValue)
                            Exit For
                        ElseIf i = massiv0.GetUpperBound(0) And Vsip >= checkValue Then
                            alfaV = massiv0(i, 1)
                            Exit For
                        End If
                    Next

                Catch ex As Exception

                End Try

                Dim massiv00(,) As String

                massiv00 = {
{"50", "1,2"},
{"100", "1,1"},
{"150", "1,05"},
{"250", "1"}
}

                Try
                    Dim diamKp As Double = 0

                    ' diamKp is read from TextBox32, the span length box, and looked up in
                    ' massiv00 the same way. Below 50 gives 1.2, 250 and up gives 1, and 120 gives
                    ' 1.05 + (120 - 150) * (1.1 - 1.05) / (100 - 150) = 1.08.
                    diamKp = TextBox32.Text

                    For i As Integer = 0 To massiv00.GetUpperBound(0)
                        Dim checkValue As Double = massiv00(i, 0)
                        If i = 0 And diamKp < checkValue Then
                            Ksn = massiv00(i, 1)
                            Exit For
                        ElseIf i <> 0 And diamKp <= checkValue Then
                            Dim checkPrev As Double = massiv00(i - 1, 0)
                            Ksn = massiv00(i, 1) + (diamKp - checkValue) * (massiv00(i - 1, 1) - massiv00(i, 1)) / (checkPrev - checkValue)
                            Exit For
                        ElseIf i = massiv00.GetUpperBound(0) And diamKp >= checkValue Then
                            Ksn = massiv00(i, 1)
                            Exit For
                        End If
                    Next

                Catch ex As Exception

                End Try


                Try
                    If ComboBox1.Text = "" Then
                        MsgBox("Заполни тип местности!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        TabControl6.SelectedIndex = 0
                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()
                        DataGridView15.Rows.Clear()
                        Try
                            For k = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(k)
                                k = 0
                                If DataGridView15.Columns.Count = 1 Then Exit For
                            Next
                        Catch ex As Exception

                        End Try
                        GoTo 999
                    Else
                        ' Terrain indexes 0, 1 and 2 map to bsn values of 1, 0.65 and 0.4. Any
                        ' other index leaves bsn at 0, which makes gGV and Ue 0.
                        If ComboBox1.SelectedIndex = 0 Then
                            bsn = 1
                        End If
                        If ComboBox1.SelectedIndex = 1 Then
                            bsn = 0.65
                        End If
                        If ComboBox1.SelectedIndex = 2 Then
                            bsn = 0.4
                        End If
                    End If
                Catch ex As Exception

                End Try

                Try

                    ' An empty DataGridView9, or an empty row 1, stops the run with the diameter
                    ' message before alfaBB is chosen from row 1.
                    If DataGridView9.RowCount = 0 Then
                        MsgBox("Заполни диаметр провода / кабеля!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        TabControl4.SelectedIndex = 0
                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()
                        DataGridView15.Rows.Clear()
                        Try
                            For k = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(k)
                                k = 0
                                If DataGridView15.Columns.Count = 1 Then Exit For
                            Next
                        Catch ex As Exception

                        End Try
                        GoTo 999
                    ElseIf DataGridView9(1, 1).Value = "" Then
                        MsgBox("Заполни диаметр провода / кабеля!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        TabControl4.SelectedIndex = 0
                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()
                        DataGridView15.Rows.Clear()
                        Try
                            For k = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(k)
                                k = 0
                                If DataGridView15.Columns.Count = 1 Then Exit For
                            Next
                        Catch ex As Exception

                        End Try
                        GoTo 999
                    Else


                        ' Wind factor for the bare wire. PROEKT 1 always gives 1.1. PROEKT 2 gives
                        ' 1.1 from row 1 ≥ 20, else 1.2. PROEKT 3 gives 1.1 for TELREVAN-1/2/4 names,
                        ' else it follows the row 1 rule.
                        If PROEKT = 1 Then
                            alfaBB = 1.1
                        End If
                        If PROEKT = 2 Then
                            If CDbl(DataGridView9(1, 1).Value) >= 20 Then
                                alfaBB = 1.1
                            Else
                                alfaBB = 1.2
                            End If
                        End If
                        If PROEKT = 3 Then
                            If DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-1") Or DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-2") Or DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-4") Then
                                alfaBB = 1.1
                            Else
                                If CDbl(DataGridView9(1, 1).Value) >= 20 Then
                                    alfaBB = 1.1
                                Else
                                    alfaBB = 1.2
                                End If
                            End If
                        End If

                    End If

                Catch ex As Exception

                End Try

                If TextBox5.Text = "" Then
                    If TextBox4.Text = "" Then
                        MsgBox("Заполни ветровое давление или скорость ветра!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        TextBox5.Focus()
                        TabControl6.SelectedIndex = 0
                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()
                        DataGridView15.Rows.Clear()
                        Try
                            For k = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(k)
                                k = 0
                                If DataGridView15.Columns.Count = 1 Then Exit For
                            Next
                        Catch ex As Exception

                        End Try
                        GoTo 999
                    Else
                        ' Q0 is read again with the same pressure-or-speed rule, because Vsip
                        ' exists only inside the Try above; a speed of 20 gives Q0 250.
                        Q0 = TextBox4.Text * TextBox4.Text / 1.6
                    End If
                Else
                    Q0 = TextBox5.Text
                End If

                Try
                    ' masrez(3) to masrez(7) record the pressure, the speed and the three combo
                    ' box choices as typed.
                    masrez(3) = TextBox5.Text.Replace(".", ",")
                    masrez(4) = ComboBox4.Text
                    masrez(5) = TextBox4.Text.Replace(".", ",")
                    masrez(6) = ComboBox1.Text
                    masrez(7) = ComboBox2.Text

                Catch ex As Exception

                End Try

                ' From here srn, Cn and Cy hold the wind coefficients from rows 3, 2 and 1, used
                ' by both gGV and Ue.
                srn = DataGridView14(1, 3).Value.ToString.Replace(".", ",")
                Cn = DataGridView14(1, 2).Value.ToString.Replace(".", ",")
                Cy = DataGridView14(1, 1).Value.ToString.Replace(".", ",")

                ' Wind load on the bare wire, proportional to pressure Q0 and diameter B3. With
                ' alfaV 0.925, Ksn 1.08, bsn 1, alfaBB 1.1, Q0 250, B3 10 and coefficients of 1,
                ' it is about 2.75.
                gGV = alfaV * Ksn * bsn * alfaBB * Q0 * B3 * Cy * Cn * srn * 0.001

                Try
                    masrez(28) = DataGridView14(1, 4).Value.ToString.Replace(".", ",")
                    masrez(29) = DataGridView14(1, 5).Value.ToString.Replace(".", ",")
                    masrez(30) = DataGridView14(1, 6).Value.ToString.Replace(".", ",")

                Catch ex As Exception

                End Try

                ' The pressure for wind with ice is a quarter of Q0 but never below 200: Q0 500
                ' gives 200, and Q0 1000 gives 250.
                Rob = Q0 / 4

                If Rob < 200 Then
                    Rob = 200
                End If

                ' alfaBB is chosen again for the iced wire, where PROEKT 2 gives 1.2 without the
                ' row 1 test. masrez(43) later stores this second value, not the one that went
                ' into gGV.
                If PROEKT = 1 Then
                    alfaBB = 1.1
                End If
                If PROEKT = 2 Then
                    alfaBB = 1.2
                End If
                If PROEKT = 3 Then
                    If DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-1") Or DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-2") Or DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-4") Then
                        alfaBB = 1.1
                    Else
                        alfaBB = 1.2
                    End If
                End If

                ' Wind load on the iced wire: the same product as gGV, but with the reduced
                ' pressure Rob and the diameter widened by ice on both sides, B3 + 2 * Kg0. A B3
                ' of 10 with 10 of ice gives 30.
                Ue = alfaV * Ksn * bsn * alfaBB * Rob * (B3 + 2 * Dk * Eiv * Kg0) * Cy * Cn * srn * 0.001
                ' L1 combines weight with bare-wire wind, and L2 combines weight plus ice with
                ' iced-wire wind, each as the length of the vector sum; loads of 3 and 4 give 5.
                L1 = Math.Sqrt((gV ^ 2) + (gGV ^ 2))
                L2 = Math.Sqrt((Ggo ^ 2) + (Ue ^ 2))

                'Construction of screen elements for extreme load conditions
                DataGridView11.Rows.Add()
                ' These three rows show the loads before they are divided by d further down.
                DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Результирующая нагрузка от массы провода и гололеда (без ветра), Н/м"
                DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(Ggo, "0.00")
                DataGridView11.Rows.Add()
                DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Результирующая нагрузка при ветре без гололёда, Н/м"
                DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(L1, "0.00")
                DataGridView11.Rows.Add()
                DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Результирующая нагрузка при ветре и гололёде, Н/м"
                DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(L2, "0.00")

                ' d is the value every load is divided by. With row 3 filled, d is row 3, plus row
                ' 2 when the first checked wire's name contains the Cyrillic АС; if that lookup
                ' throws, d falls back to row 3 alone. With row 3 blank, row 2 is required and
                ' used alone.
                If DataGridView9(1, 3).Value <> "" Then
                    Try
                        For i = 0 To DataGridView8.Rows.Count - 1
                            If DataGridView8(2, i).Value = True Then
                                If DataGridView8(0, i).Value.ToString.Contains("АС") Then
                                    d = CDbl(DataGridView9(1, 3).Value.ToString.Replace(".", ",")) + CDbl(DataGridView9(1, 2).Value.ToString.Replace(".", ","))
                                Else
                                    d = DataGridView9(1, 3).Value.ToString.Replace(".", ",")
                                End If
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                        d = DataGridView9(1, 3).Value.ToString.Replace(".", ",")
                    End Try
                Else
                    If DataGridView9(1, 2).Value = "" Then
                        MsgBox("Заполни сечение жилы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        TabControl4.SelectedIndex = 0
                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()
                        DataGridView15.Rows.Clear()
                        Try
                            For k = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(k)
                                k = 0
                                If DataGridView15.Columns.Count = 1 Then Exit For
                            Next
                        Catch ex As Exception

                        End Try
                        GoTo 999
                    Else
                        d = DataGridView9(1, 2).Value.ToString.Replace(".", ",")
                        Try
                            For i = 0 To DataGridView8.Rows.Count - 1
                                If DataGridView8(2, i).Value = True Then
                                    If DataGridView8(0, i).Value.ToString.Contains("TELREVAN-4") Then
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Catch ex As Exception
                ' Any exception in the load block ends the run here with the load-calculation
                ' message, after the grids are cleared.
                MsgBox("Ошибка в расчете удельных механических нагрузок!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                DataGridView11.Rows.Clear()
                DataGridView12.Rows.Clear()
                DataGridView15.Rows.Clear()
                Try
                    For k = 1 To DataGridView15.Columns.Count - 1
                        DataGridView15.Columns.RemoveAt(k)
                        k = 0
                        If DataGridView15.Columns.Count = 1 Then Exit For
                    Next
                Catch ex3 As Exception

                End Try
                GoTo 999

            End Try

            Try
                masrez(16) = d
            Catch ex As Exception

            End Try

            ' ggab and Ggtt will hold the heavier of the two wind loads and the temperature that
            ' goes with it.
            Dim ggab As Double = 0
            Dim Ggtt As Double = 0

            Try
                Try
                    ' With the permissible-stress caption in row 10, rows 10 and 11 are taken
                    ' directly as Gp1 and Gtmin. Otherwise row 10 is divided by d to give Gp1, and
                    ' Gtmin is a fraction of it: row 10 of 9000 and d of 100 give Gp1 90 and,
                    ' through the 0.75 rule, Gtmin 67.5.
                    If DataGridView9(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)" Then
                        Gtmin = DataGridView9(1, 11).Value
                        Gp1 = DataGridView9(1, 10).Value
                    Else
                        Gp1 = CDbl(DataGridView9(1, 10).Value) / d

                        If sip3 = 1 Then
                            Gtmin = 0.75 * Gp1
                        Else

                            ' Only non-TELREVAN-3 wires with d ≥ 120 use 0.666666. Example: Gp1 = 90
                            ' gives 59.99994.
                            If d >= 120 Then
                                Gtmin = 0.666666 * Gp1
                            Else
                                Gtmin = 0.75 * Gp1
                            End If

                        End If

                    End If
                Catch ex As Exception

                End Try

                ' From here every load is per unit of d, which is the form the state equation and
                ' the critical spans use. Grids multiply back by d when they show a load, and
                ' masrez(55) divides again. A d of 0 gives infinite values rather than an
                ' exception.
                gV = gV / d
                Gy = Gy / d
                Ggo = Ggo / d
                gGV = gGV / d
                Ue = Ue / d
                L1 = L1 / d
                L2 = L2 / d
                ' ggz1 and ggz2 come from rows 7 and 8. In the state equation, ggz1 multiplies the
                ' span-load term and ggz2 * ggz1 multiplies each temperature difference.
                ggz1 = DataGridView9(1, 7).Value
                ggz2 = DataGridView9(1, 8).Value

                Try
                    ' CStr keeps full precision for these loads and factors, unlike the
                    ' two-decimal Format used for most results.
                    masrez(33) = CStr(gV)
                    masrez(34) = CStr(Gy)
                    masrez(35) = CStr(Ggo)
                    masrez(36) = CStr(gGV)
                    masrez(37) = CStr(Ue)
                    masrez(38) = CStr(L1)
                    masrez(39) = CStr(L2)
                    masrez(40) = CStr(alfaV)
                    masrez(41) = CStr(Ksn)
                    masrez(42) = CStr(bsn)
                    masrez(43) = CStr(alfaBB)
                Catch ex As Exception

                End Try

                Try
                    ' TextBox1, TextBox2, TextBox3 and TextBox34 must be filled. Below they become
                    ' Gt0, Gt1, Gv01 and Gt1t, the maximum, minimum, mean annual and ice
                    ' temperatures. TextBox15 gives the wind temperature Gv02t.
                    If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Or TextBox34.Text = "" Then
                        MsgBox("Заполни параметры температур!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        TextBox1.Focus()
                        TabControl6.SelectedIndex = 0
                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()
                        DataGridView15.Rows.Clear()
                        Try
                            For k = 1 To DataGridView15.Columns.Count - 1
                                DataGridView15.Columns.RemoveAt(k)
                                k = 0
                                If DataGridView15.Columns.Count = 1 Then Exit For
                            Next
                        Catch ex As Exception

                        End Try
                        GoTo 999
                    End If
                Catch ex As Exception

                End Try

                Gt1 = TextBox2.Text.Replace(".", ",")

                ' The minimum temperature may not lie below the wire's own lower limit in row 4 of
                ' DataGridView9.
                If Gt1 < CDbl(DataGridView9(1, 4).Value) Then
                    MsgBox("tмин меньше минимальной допустимой tмин провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    TabControl4.SelectedIndex = 0
                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()
                    DataGridView15.Rows.Clear()
                    Try
                        For k = 1 To DataGridView15.Columns.Count - 1
                            DataGridView15.Columns.RemoveAt(k)
                            k = 0
                            If DataGridView15.Columns.Count = 1 Then Exit For
                        Next
                    Catch ex As Exception

                    End Try
                    GoTo 999
                End If

                Gv01 = TextBox3.Text.Replace(".", ",")
                Gt0 = TextBox1.Text.Replace(".", ",")

                Try
                    masrez(8) = TextBox1.Text.Replace(".", ",")
                    masrez(9) = TextBox2.Text.Replace(".", ",")
                    masrez(10) = TextBox3.Text.Replace(".", ",")
                    masrez(11) = TextBox34.Text.Replace(".", ",")
                    masrez(12) = TextBox15.Text.Replace(".", ",")
                    masrez(17) = DataGridView9(1, 4).Value.ToString.Replace(".", ",")
                    masrez(18) = DataGridView9(1, 5).Value.ToString.Replace(".", ",")
                    masrez(19) = DataGridView9(1, 7).Value.ToString.Replace(".", ",")
                    masrez(20) = DataGridView9(1, 8).Value.ToString.Replace(".", ",")
                    masrez(21) = DataGridView9(1, 9).Value.ToString.Replace(".", ",")
                    masrez(22) = DataGridView9(1, 10).Value.ToString.Replace(".", ",")
                    masrez(23) = DataGridView9(1, 11).Value.ToString.Replace(".", ",")

                Catch ex As Exception

                End Try
                Try
                    ' First critical span, built from Gtmin, Gp1 and the mean and minimum
                    ' temperatures. Math.Sqrt of a negative number returns NaN rather than
                    ' throwing, so a negative radicand shows up later as a NaN bek. With positive
                    ' ggz1, equal mean and minimum temperatures and Gtmin below Gp1 give such a
                    ' NaN.
                    bek = 2 * Gtmin / gV * Math.Sqrt((6 * ((Gtmin - Gp1) / ggz1 + ggz2 * (Gv01 - Gt1))) / (1 - (Gtmin / Gp1) ^ 2))
                Catch ex As Exception

                End Try
                DataGridView11.Rows.Add()
                DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Длина критического пролета №1, м"
                DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(bek, "0.00")
                Try
                    masrez(44) = Format(bek, "0.00")
                Catch ex As Exception

                End Try


                Gt1t = TextBox34.Text.Replace(".", ",")
                Gv02t = TextBox15.Text.Replace(".", ",")

                ' The heavier resultant decides the heavy-load state: if L2 >= L1 it is wind with
                ' ice at Gt1t, otherwise wind alone at Gv02t. For L2 0.10 and L1 0.08 the ice case
                ' wins.
                If L2 >= L1 Then
                    ggab = L2
                    Ggtt = Gt1t
                Else
                    ggab = L1
                    Ggtt = Gv02t
                End If

                Try
                    masrez(47) = Format(ggab, "0.00")
                    masrez(48) = Format(Ggtt, "0.00")
                    ' masrez(100) is the highest slot written, which is why the clearing loop at
                    ' the start runs to 100.
                    masrez(100) = Format(Gp1, "0.00")

                Catch ex As Exception

                End Try

                Try
                    ' Second critical span, using the heavy-load ratio ggab / gV. When ggab equals
                    ' gV, the denominator is 0 and the result is Infinity rather than NaN.
                    bel = 4.9 * Gp1 / gV * Math.Sqrt((ggz2 * (Ggtt - Gt1)) / ((ggab / gV) ^ 2 - 1))
                Catch ex As Exception

                End Try
                DataGridView11.Rows.Add()
                DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Длина критического пролета №2, м"
                DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(bel, "0.00")
                Try
                    masrez(45) = Format(bel, "0.00")
                Catch ex As Exception

                End Try

                Try
                    ' Third critical span, between the mean annual state at Gtmin and the
                    ' heavy-load state at Gp1.
                    bem = 4.9 * Gp1 / gV * Math.Sqrt((((Gp1 - Gtmin) / ggz1 + ggz2 * (Ggtt - Gv01))) / ((ggab / gV) ^ 2 - (Gp1 / Gtmin) ^ 2))
                Catch ex As Exception

                End Try
                DataGridView11.Rows.Add()
                DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Длина критического пролета №3, м"
                DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(bem, "0.00")
                Try
                    masrez(46) = Format(bem, "0.00")
                Catch ex As Exception

                End Try


                If TextBox32.Text = "" Then
                    MsgBox("Установи длину пролета!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

                    DataGridView11.Rows.Clear()
                    GoTo 999
                End If
                Try
                    ' Chooses the governing state (rez temperature, n1 load, n4 stress) by
                    ' comparing the span otl with the critical spans. Example: bek 50, bel 80, bem
                    ' 120 and otl 100 match the rising case with bek < otl < bem, so the mean
                    ' annual state with Gtmin is used. A span equal to a critical span, or an
                    ' ordering not listed, matches no case and leaves rez, n1 and n4 at 0 with
                    ' debug empty.
                    If Double.IsNaN(bek) = False And Double.IsNaN(bel) = False And Double.IsNaN(bem) = False Then
                        If bek > bel And bel > bem And otl > bel Then
                            rez = Ggtt
                            n1 = ggab
                            n4 = Gp1
                            debug = "максимальной нагрузки"
                        End If
                        If bek > bel And bel > bem And otl < bel Then
                            rez = Gt1
                            n1 = gV
                            n4 = Gp1
                            debug = "минимальной t"
                        End If
                        If bek < bel And bel < bem And otl < bek Then
                            rez = Gt1
                            n1 = gV
                            n4 = Gp1
                            debug = "минимальной t"
                        End If
                        If bek < bel And bel < bem And otl > bek And otl < bem Then
                            rez = Gv01
                            n1 = gV
                            n4 = Gtmin
                            debug = "среднегодовой t"
                        End If
                        If bek < bel And bel < bem And otl > bem Then
                            rez = Ggtt
                            n1 = ggab
                            n4 = Gp1
                            debug = "максимальной нагрузки"
                        End If
                    End If
                    ' With bek NaN, only bem matters: spans longer than bem take the heavy-load
                    ' state, and shorter ones take the mean annual state.
                    If Double.IsNaN(bek) = True And Double.IsNaN(bem) = False Then
                        If otl > bem Then
                            rez = Ggtt
                            n1 = ggab
                            n4 = Gp1
                            debug = "максимальной нагрузки"
                        End If
                        If otl < bem Then
                            rez = Gv01
                            n1 = gV
                            n4 = Gtmin
                            debug = "среднегодовой t"
                        End If
                    End If
                    ' With bem NaN, only bek matters: spans longer than bek take the mean annual
                    ' state, and shorter ones take the minimum temperature state.
                    If Double.IsNaN(bek) = False And Double.IsNaN(bem) = True Then
                        If otl > bek Then
                            rez = Gv01
                            n1 = gV
                            n4 = Gtmin
                            debug = "среднегодовой t"
                        End If
                        If otl < bek Then
                            rez = Gt1
                            n1 = gV
                            n4 = Gp1
                            debug = "минимальной t"
                        End If
                    End If
                    ' With both NaN, the mean annual state governs regardless of the span.
                    If Double.IsNaN(bek) = True And Double.IsNaN(bem) = True Then
                        rez = Gv01
                        n1 = gV
                        n4 = Gtmin
                        debug = "среднегодовой t"
                    End If

                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

            Try
                ' masrez(49) to masrez(52) record the governing mode text, its temperature, its
                ' stress and its load.
                masrez(49) = debug
                masrez(50) = CStr(rez)
                masrez(51) = Format(n4, "0.00")
                masrez(52) = Format(n1, "0.00")

            Catch ex As Exception

            End Try

            Dim ugol As Double = 0
            Dim Gzn As Double = 0
            Dim Ggt As Double = 0
            Dim Ggtg As Double = 0
            Dim Ggtv2 As Double = 0
            Dim Ggtg2 As Double = 0

            Try

                Dim uuuu As Double = 0
                Dim uuuuu As Double = 0

                Dim xxx As Double = Gp1
                Dim yyy As Double = Gp1
                Dim ema As Double = 0.01
                Dim YEZ, opor1, Gtemp, Gty, hprov, lmin1, gabopor, fobsh, fobsh0 As Double

                Try

                    ' Each solve finds the stress y for a new temperature and load from the cubic
                    ' y^3 + uuuu * y^2 + uuuuu = 0. uuuu carries the governing state (n4, n1, rez)
                    ' and the temperature difference, and uuuuu carries the new load and the span.
                    ' Here the new state is the minimum temperature Gt1 with load gV, stored in
                    ' ugol.
                    uuuu = -(n4 - n1 * n1 * otl * otl * ggz1 / (24 * n4 * n4) - ggz2 * ggz1 * (Gt1 - rez))
                    uuuuu = -gV * gV * otl * otl * ggz1 / 24

                    ' Newton steps start at Gp1 and stop once a step is no larger than ema, 0.01.
                    ' With uuuu -50 and uuuuu -1000, the first step from 90 is 323000 / 15300,
                    ' about 21.1, giving 68.9. A NaN step also ends the loop, because comparisons
                    ' with NaN are false.
                    Do While Math.Abs(xxx) > ema
                        xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                        yyy = yyy - xxx
                    Loop

                    ugol = yyy

                Catch ex As Exception

                End Try
                ' Each solve restarts from Gp1, so it does not depend on the result of the
                ' previous one.
                xxx = Gp1
                yyy = Gp1

                Try
                    ' Wind with ice: temperature Gt1t and load L2, result Gzn.
                    uuuu = -(n4 - n1 * n1 * otl * otl * ggz1 / (24 * n4 * n4) - ggz2 * ggz1 * (Gt1t - rez))
                    uuuuu = -L2 * L2 * otl * otl * ggz1 / 24

                    Do While Math.Abs(xxx) > ema
                        xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                        yyy = yyy - xxx
                    Loop

                    Gzn = yyy

                Catch ex As Exception

                End Try

                xxx = Gp1
                yyy = Gp1

                Try
                    ' Mean annual temperature Gv01 with load gV, result Ggt; the strength check
                    ' holds Ggt to Gtmin rather than Gp1.
                    uuuu = -(n4 - n1 * n1 * otl * otl * ggz1 / (24 * n4 * n4) - ggz2 * ggz1 * (Gv01 - rez))
                    uuuuu = -gV * gV * otl * otl * ggz1 / 24

                    Do While Math.Abs(xxx) > ema
                        xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                        yyy = yyy - xxx
                    Loop

                    Ggt = yyy


                Catch ex As Exception

                End Try

                xxx = Gp1
                yyy = Gp1
                Try
                    ' Maximum temperature Gt0 with load gV, result Ggtg, which sets the sag in the
                    ' Tmax mode.
                    uuuu = -(n4 - n1 * n1 * otl * otl * ggz1 / (24 * n4 * n4) - ggz2 * ggz1 * (Gt0 - rez))
                    uuuuu = -gV * gV * otl * otl * ggz1 / 24

                    Do While Math.Abs(xxx) > ema
                        xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                        yyy = yyy - xxx
                    Loop

                    Ggtg = yyy
                Catch ex As Exception

                End Try

                xxx = Gp1
                yyy = Gp1
                Try
                    ' Wind without ice: temperature Gv02t and load L1, result Ggtg2.
                    uuuu = -(n4 - n1 * n1 * otl * otl * ggz1 / (24 * n4 * n4) - ggz2 * ggz1 * (Gv02t - rez))
                    uuuuu = -L1 * L1 * otl * otl * ggz1 / 24

                    Do While Math.Abs(xxx) > ema
                        xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                        yyy = yyy - xxx
                    Loop

                    Ggtg2 = yyy
                Catch ex As Exception

                End Try



                xxx = Gp1
                yyy = Gp1
                Try
                    ' Ice without wind: temperature Gt1t and load Ggo, result Ggtv2, which sets
                    ' the sag in the ice mode.
                    uuuu = -(n4 - n1 * n1 * otl * otl * ggz1 / (24 * n4 * n4) - ggz2 * ggz1 * (Gt1t - rez))
                    uuuuu = -Ggo * Ggo * otl * otl * ggz1 / 24

                    Do While Math.Abs(xxx) > ema
                        xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                        yyy = yyy - xxx
                    Loop

                    Ggtv2 = yyy
                Catch ex As Exception

                End Try

                Try
                    ' Stresses are compared after truncation to whole numbers. Gzn 90.2 against
                    ' Gp1 90.9 passes (90 against 90), while 91.1 fails. The mean annual stress is
                    ' held to Gtmin and all others to Gp1.
                    If Math.Truncate(Gp1) < Math.Truncate(Gzn) Or Math.Truncate(Gp1) < Math.Truncate(ugol) Or Math.Truncate(Gtmin) < Math.Truncate(Ggt) Or Math.Truncate(Gp1) < Math.Truncate(Ggtg2) Or Math.Truncate(Gp1) < Math.Truncate(Ggtv2) Or Math.Truncate(Gp1) < Math.Truncate(Ggtg) Then
                        MsgBox("Механической прочности провода недостаточно для условий проектируемой линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        DataGridView11.Rows.Clear()
                        GoTo 999
                    End If
                Catch ex As Exception

                End Try
                YEZ = 0
                fmax = 0
                ' opor1 is the absolute difference of the two suspension levels, each level being
                ' a height plus the ground mark from TextBox26 or TextBox27.
                opor1 = Math.Abs(CDbl(TextBox20.Text) + CDbl(TextBox26.Text) - (CDbl(TextBox28.Text) + CDbl(TextBox27.Text)))
                Gtemp = 0
                Gty = 0
                hprov = 0
                lmin1 = 0
                gabopor = 0
                fobsh = 0
                fobsh0 = 0

                Try
                    ' A maximum temperature above YEZ makes the Tmax mode govern the sag;
                    ' otherwise the ice mode does. For example, Gt1t -5, Ggtv2 60, gV / Ggo 0.5
                    ' and ggz2 * ggz1 of 1.5 give YEZ = -5 + 60 * 0.5 / 1.5 = 15, so a Gt0 of 40
                    ' selects Tmax.
                    YEZ = Gt1t + Ggtv2 * (1 - gV / Ggo) / (ggz2 * ggz1)

                    ' hprov starts as the first height minus row 0 of DataGridView14, the value
                    ' the clearance is compared against later. It feeds the lmin1 estimate and is
                    ' reset below.
                    hprov = TextBox20.Text - DataGridView14(1, 0).Value.ToString.Replace(".", ",")

                    If Gt0 > YEZ Then
                        ' Midspan sag of a level span is load times span squared over eight times
                        ' stress: gV 0.03, otl 100 and Ggtg 50 give 0.75.
                        fmax = gV * otl * otl / (8 * Ggtg)
                        ' Qm, Vm and rezh are fields. Qm and Vm feed Gtemp and the sag formulas
                        ' below, and all three are written to DataGridView17.
                        Qm = Ggtg
                        Vm = gV
                        Gty = Gt0
                        rezh = "Режим Tmax"
                    Else
                        fmax = Ggo * otl * otl / (8 * Ggtv2)
                        Qm = Ggtv2
                        Vm = Ggo
                        Gty = Gt1t
                        rezh = "Режим гололёда"
                    End If

                    Try
                        masrez(57) = Format(YEZ, "0.00")
                        masrez(58) = Format(fmax, "0.00")
                        masrez(59) = Format(hprov, "0.00")
                    Catch ex As Exception

                    End Try

                    Dim otm1, otm2 As Double

                    uuuu = 0
                    uuuuu = 0
                    Dim ug1 As Double = 0

                    ' lmin1 is the square root of the positive root X of uuuu * X^2 - uuuuu * X -
                    ' ug1 = 0, taken by the quadratic formula. It is only a first value, which the
                    ' LGABARIT loop below can replace.
                    uuuu = Vm / (8 * hprov) + n1 * n1 * ggz1 / (24 * n4 * n4)
                    uuuuu = ggz2 * ggz1 * (rez - Gty) + n4


                    ug1 = 8 * hprov * hprov * ggz1 / 3
                    lmin1 = Math.Sqrt((uuuuu + Math.Sqrt(uuuuu * uuuuu + 4 * uuuu * ug1)) / (2 * uuuu))

                    Try
                        uuuu = Vm / (8 * hprov) + ggab * ggab * ggz1 / (24 * Gp1 * Gp1)
                        uuuuu = ggz2 * ggz1 * (Ggtt - Gty) + Gp1
                        ug1 = 8 * hprov * hprov * ggz1 / 3
                        Dim lmin As Double = Math.Sqrt((uuuuu + Math.Sqrt(uuuuu * uuuuu + 4 * uuuu * ug1)) / (2 * uuuu))

                        uuuu = Vm / (8 * hprov) + gV * gV * ggz1 / (24 * Gp1 * Gp1)
                        uuuuu = ggz2 * ggz1 * (Gt1 - Gty) + Gp1
                        ug1 = 8 * hprov * hprov * ggz1 / 3
                        Dim lmin01 As Double = Math.Sqrt((uuuuu + Math.Sqrt(uuuuu * uuuuu + 4 * uuuu * ug1)) / (2 * uuuu))

                        uuuu = Vm / (8 * hprov) + gV * gV * ggz1 / (24 * Gtmin * Gtmin)
                        uuuuu = ggz2 * ggz1 * (Gv01 - Gty) + Gtmin
                        ug1 = 8 * hprov * hprov * ggz1 / 3
                        Dim lmin02 As Double = Math.Sqrt((uuuuu + Math.Sqrt(uuuuu * uuuuu + 4 * uuuu * ug1)) / (2 * uuuu))

                        Dim minra3rez As Integer

                        minra3rez = 1

                    Catch ex As Exception

                    End Try

                    Dim duexbm, duexbm1 As Double
                    duexbm = 0
                    duexbm1 = 0

                    Try

                        duexbm = 0

                        ' Walks whole lengths from 0 to 500 through LGABARIT. It stops at the
                        ' first length where duexbm is greater than duexbm1 after the call, and
                        ' records the length just before it as lmin1. If that never happens, lmin1
                        ' keeps the estimate above.
                        Do While duexbm <= 500
                            LGABARIT(duexbm, duexbm1)
                            If duexbm > duexbm1 Then
                                lmin1 = duexbm - 1
                                Exit Do
                            Else
                                duexbm = duexbm + 1
                            End If
                        Loop

                    Catch ex As Exception

                    End Try

                    Try
                        masrez(60) = Format(lmin1, "0")
                        masrez(61) = CStr(tnaib)
                    Catch ex As Exception

                    End Try

                    ' Gtemp is the span used for sag, widened by the level difference: otl 100, Qm
                    ' 50, opor1 2 and Vm 0.04 give 100 + 200 / 4 = 150. Equal levels leave it at
                    ' otl.
                    Gtemp = otl + 2 * Qm * opor1 / (otl * Vm)
                    otm1 = TextBox26.Text
                    otm2 = TextBox27.Text
                    hprov = 0

                    ' Three layouts follow: level supports with equal marks, a higher first
                    ' support, and a higher second support. When Gtemp is above twice the span,
                    ' only the pull-out warning is shown and none of the three runs, so
                    ' DataGridView12 and DataGridView15 get no new rows.
                    If Gtemp > (2 * otl) Then

                        MsgBox("Необходимо проверить опору на вырывание!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    ElseIf Gtemp = otl And otm1 = otm2 Then
                        ' With Gtemp equal to otl, this is the midspan formula again: Vm * otl^2 /
                        ' (8 * Qm).
                        fmax = Vm * Gtemp * Gtemp / (8 * Qm)
                        gabopor = otl / 2

                        Gtemp = otl

                        ' hprov now becomes the full first height, so the clearance below is
                        ' simply height minus sag.
                        hprov = TextBox20.Text

                        fobsh0 = 0

                        DataGridView11.Rows.Add()
                        DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Максимальная стрела провеса, м"
                        DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(fmax, "0.00")

                        DataGridView11.Rows.Add()
                        DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Минимальный габарит, м"
                        DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(hprov - fmax, "0.00")
                        ' A clearance below the required value in row 0 of DataGridView14 sets
                        ' postr, which later blocks the success path, and colours the cell red.
                        If hprov - fmax < CDbl(DataGridView14(1, 0).Value) Then

                            postr = 1

                            DataGridView11(1, DataGridView11.Rows.Count - 1).Style.BackColor = Color.Red

                        End If


                        DataGridView11.Rows.Add()
                        DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Расстояние от опоры №" & TextBox30.Text & " до низшей точки, м"
                        DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(otl / 2, "0.00")


                        DataGridView11.Rows.Add()
                        DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Габаритный пролет, м"
                        DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(lmin1, "0.00")

                        ' An lmin1 shorter than otl stops the run. The jump skips DataGridView12,
                        ' the installation table and RISOVANIE, and REZKOF stays 0. This test is
                        ' made only in the level layout.
                        If lmin1 < otl Then
                            MsgBox("Габаритный пролет меньше длины участка трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            DataGridView11(1, DataGridView11.Rows.Count - 1).Style.BackColor = Color.Red
                            GoTo 999
                        End If

                        Try
                            DataGridView12.Rows.Clear()
                            ' DataGridView12 gets six climatic rows. Its columns are case name,
                            ' temperature, stress, load times d, sag at gabopor and clearance.
                            DataGridView12.RowCount = 6

                            DataGridView12(0, 0).Value = "Ветер и гололёд"
                            DataGridView12(1, 0).Value = CStr(Gt1t)
                            DataGridView12(2, 0).Value = Format(Gzn, "0.00")
                            DataGridView12(3, 0).Value = Format(L2 * d, "0.00")
                            Dim gor0 As Double = 0
                            Dim vert0 As Double = 0
                            Dim all0 As Double = 0

                            ' With wind, the sag lies along the resultant L2, so it is split into
                            ' parts along Ggo and Ue: vert0 = all0 * Ue / L2 and gor0 = all0 * Ggo
                            ' / L2. With all0 1, Ggo 3 and Ue 4, vert0 is 0.8 and gor0 is 0.6.
                            ' gor0 is printed after В= and subtracted for the clearance, and vert0
                            ' is printed after Г=.
                            all0 = L2 / (2 * Gzn) * gabopor * (Gtemp - gabopor)
                            vert0 = all0 * Math.Sqrt(1 / (1 + Ggo * Ggo / (Ue * Ue)))
                            gor0 = vert0 * Ggo / Ue

                            DataGridView12(4, 0).Value = "В=" & Format(gor0, "0.00") & "; Г=" & Format(vert0, "0.00")
                            DataGridView12(5, 0).Value = Format(hprov - fobsh0 - gor0, "0.00")

                            DataGridView12(0, 1).Value = "Максимальная температура"
                            DataGridView12(1, 1).Value = CStr(Gt0)
                            DataGridView12(2, 1).Value = Format(Ggtg, "0.00")
                            DataGridView12(3, 1).Value = Format(gV * d, "0.00")
                            ' Sag at distance x from the first support is load / (2 * stress) * x
                            ' * (Gtemp - x). At x = otl / 2 with Gtemp = otl, it equals the
                            ' midspan formula.
                            DataGridView12(4, 1).Value = Format(gV / (2 * Ggtg) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView12(5, 1).Value = Format(hprov - fobsh0 - gV / (2 * Ggtg) * gabopor * (Gtemp - gabopor), "0.00")

                            DataGridView12(0, 2).Value = "Минимальная температура"
                            DataGridView12(1, 2).Value = CStr(Gt1)
                            DataGridView12(2, 2).Value = Format(ugol, "0.00")
                            DataGridView12(3, 2).Value = Format(gV * d, "0.00")
                            DataGridView12(4, 2).Value = Format(gV / (2 * ugol) * gabopor * (Gtemp - gabopor), "0.00")

                            ' mingab0 and mingab keep the minimum-temperature sag at gabopor, as
                            ' text to three decimals and as a number, for DataGridView17.
                            mingab0 = Format(gV / (2 * ugol) * gabopor * (Gtemp - gabopor), "0.000")
                            mingab = gV / (2 * ugol) * gabopor * (Gtemp - gabopor)

                            DataGridView12(5, 2).Value = Format(hprov - fobsh0 - gV / (2 * ugol) * gabopor * (Gtemp - gabopor), "0.00")

                            DataGridView12(0, 3).Value = "Среднегодовая температура"
                            DataGridView12(1, 3).Value = CStr(Gv01)
                            DataGridView12(2, 3).Value = Format(Ggt, "0.00")
                            DataGridView12(3, 3).Value = Format(gV * d, "0.00")
                            DataGridView12(4, 3).Value = Format(gV / (2 * Ggt) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView12(5, 3).Value = Format(hprov - fobsh0 - gV / (2 * Ggt) * gabopor * (Gtemp - gabopor), "0.00")

                            DataGridView12(0, 4).Value = "Гололед (без ветра)"
                            DataGridView12(1, 4).Value = CStr(Gt1t)
                            DataGridView12(2, 4).Value = Format(Ggtv2, "0.00")
                            DataGridView12(3, 4).Value = Format(Ggo * d, "0.00")
                            DataGridView12(4, 4).Value = Format(Ggo / (2 * Ggtv2) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView12(5, 4).Value = Format(hprov - fobsh0 - Ggo / (2 * Ggtv2) * gabopor * (Gtemp - gabopor), "0.00")

                            DataGridView12(0, 5).Value = "Ветер (без гололёда)"
                            DataGridView12(1, 5).Value = CStr(Gv02t)
                            DataGridView12(2, 5).Value = Format(Ggtg2, "0.00")
                            DataGridView12(3, 5).Value = Format(L1 * d, "0.00")

                            gor0 = 0
                            vert0 = 0
                            all0 = 0

                            ' The same split is applied to wind without ice, using L1, gV and gGV.
                            all0 = L1 / (2 * Ggtg2) * gabopor * (Gtemp - gabopor)
                            vert0 = all0 * Math.Sqrt(1 / (1 + gV * gV / (gGV * gGV)))
                            gor0 = vert0 * gV / gGV

                            DataGridView12(4, 5).Value = "В=" & Format(gor0, "0.00") & "; Г=" & Format(vert0, "0.00")
                            DataGridView12(5, 5).Value = Format(hprov - fobsh0 - gor0, "0.00")
                        Catch ex As Exception

                        End Try
                        '
                        '   Расчет мин-го габ-а при угле mnt-a =0 при верт подвс-ния опор
                        '
                        Try
                            Dim rez0 As Double = 0

                            ' rez0 is the span for the installation table: TextBox46 if it holds a
                            ' nonzero value, otherwise otl.
                            If TextBox46.Text <> "" And TextBox46.Text <> Nothing And TextBox46.Text <> "0" Then
                                rez0 = TextBox46.Text.Replace(".", ",")
                            Else
                                rez0 = otl
                            End If
                            Dim Gt00 As Double = 0
                            Dim Gv020 As Double = 0
                            Dim n10 As Double = 0
                            Dim rez00 As String = ""
                            ' Within 5 percent of otl, the governing state found above is reused.
                            ' otl 100 against rez0 104 differs by 3.85 percent and reuses it,
                            ' while 110 differs by 9.09 percent and calls REZHIMMON for span rez0.
                            ' Ggtt still holds the heavy-load temperature at this call and is
                            ' overwritten just after.
                            If Math.Abs((otl - rez0) * 100 / rez0) > 5 Then
                                Call REZHIMMON(Gtmin, gV, Gp1, ggz1, ggz2, Gv01, Gt1, Ggtt, ggab, rez0, Gt00, Gv020, n10, rez00)
                            Else
                                Gt00 = rez
                                Gv020 = n1
                                n10 = n4
                                rez00 = debug
                            End If

                            uuuu = 0
                            uuuuu = 0
                            xxx = 100
                            yyy = 100

                            Dim cwidth As DataGridViewColumn
                            Dim Gtr2 As Double = 0
                            ' From here, Ggtt is the installation temperature of the column being
                            ' built.
                            Ggtt = tnaib


                            ema = 0.01
                            DataGridView15.Rows.Clear()

                            ' DataGridView15 is rebuilt from scratch: six parameter rows with
                            ' their labels in column 0, plus one added column per temperature.
                            DataGridView15.Columns.Clear()
                            DataGridView15.RowCount = 6
                            DataGridView15.ColumnCount = 1

                            DataGridView15(0, 0).Value = "Температура монтажа, гр.С"
                            DataGridView15(0, 1).Value = "Монтажные нагрузки, кН"
                            DataGridView15(0, 2).Value = "Напряжение в проводе, МПа"
                            DataGridView15(0, 3).Value = "Монтажная стрела провеса, м"
                            DataGridView15(0, 4).Value = "Габарит, м"
                            DataGridView15(0, 5).Value = "Расстояние от опоры №" & TextBox30.Text & " до габарита, м"
                            DataGridView15.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
                            DataGridView15.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView15.Columns(0).HeaderText = "Параметр при t, гр.С"
                            DataGridView15.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                            ' Columns.Add takes the temperature as both column name and header,
                            ' converted from Double to text.
                            DataGridView15.Columns.Add(Ggtt, Ggtt)

                            cwidth = DataGridView15.Columns.Item(DataGridView15.Columns.Count - 1)
                            cwidth.Width = 60
                            cwidth.SortMode = DataGridViewColumnSortMode.NotSortable
                            cwidth.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            xxx = Gp1
                            yyy = Gp1


                            Try
                                ' Installation stress at Ggtt for span rez0 and load gV, starting
                                ' from the state Gt00, Gv020 and n10.
                                uuuu = -(n10 - Gv020 * Gv020 * rez0 * rez0 * ggz1 / (24 * n10 * n10) - ggz2 * ggz1 * (Ggtt - Gt00))
                                uuuuu = -gV * gV * rez0 * rez0 * ggz1 / 24

                                Do While Math.Abs(xxx) > ema
                                    xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                                    yyy = yyy - xxx
                                Loop

                                Gtr2 = yyy
                            Catch ex As Exception

                            End Try

                            DataGridView15(DataGridView15.Columns.Count - 1, 0).Value = CStr(Ggtt)
                            ' Row 1 is the stress times d divided by 1000, and row 2 is the stress
                            ' itself. Rows 3 and 4 apply the DataGridView12 sag rule with this
                            ' stress.
                            DataGridView15(DataGridView15.Columns.Count - 1, 1).Value = Format(Gtr2 * d / 1000, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 2).Value = Format(Gtr2, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 3).Value = Format(gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 4).Value = Format(hprov - fobsh0 - gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 5).Value = Format(gabopor, "0.00")
                            ' Adds each multiple of 10 from -100 to 100 that lies strictly between
                            ' tnaib and Gt0, so the end temperatures are not repeated. tnaib -15
                            ' and Gt0 40 give columns -15, -10, 0, 10, 20, 30 and then 40 once Gt0
                            ' is appended below.
                            For q = -100 To 100 Step 10
                                If q > tnaib And q < Gt0 Then
                                    Ggtt = q
                                    DataGridView15.Columns.Add(Ggtt, Ggtt)
                                    cwidth = DataGridView15.Columns.Item(DataGridView15.Columns.Count - 1)
                                    cwidth.Width = 60
                                    cwidth.SortMode = DataGridViewColumnSortMode.NotSortable
                                    cwidth.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    xxx = Gp1
                                    yyy = Gp1

                                    Try
                                        uuuu = -(n10 - Gv020 * Gv020 * rez0 * rez0 * ggz1 / (24 * n10 * n10) - ggz2 * ggz1 * (Ggtt - Gt00))
                                        uuuuu = -gV * gV * rez0 * rez0 * ggz1 / 24

                                        Do While Math.Abs(xxx) > ema
                                            xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                                            yyy = yyy - xxx
                                        Loop

                                        Gtr2 = yyy
                                    Catch ex As Exception

                                    End Try

                                    DataGridView15(DataGridView15.Columns.Count - 1, 0).Value = CStr(Ggtt)
                                    DataGridView15(DataGridView15.Columns.Count - 1, 1).Value = Format(Gtr2 * d / 1000, "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 2).Value = Format(Gtr2, "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 3).Value = Format(gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 4).Value = Format(hprov - fobsh0 - gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 5).Value = Format(gabopor, "0.00")
                                End If
                            Next

                            ' In each layout the last column is the maximum temperature Gt0. If
                            ' tnaib is not below Gt0, the table holds just these two end columns.
                            Ggtt = Gt0
                            DataGridView15.Columns.Add(Ggtt, Ggtt)
                            cwidth = DataGridView15.Columns.Item(DataGridView15.Columns.Count - 1)
                            cwidth.Width = 60
                            cwidth.SortMode = DataGridViewColumnSortMode.NotSortable
                            cwidth.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            xxx = Gp1
                            yyy = Gp1

                            Try
                                uuuu = -(n10 - Gv020 * Gv020 * rez0 * rez0 * ggz1 / (24 * n10 * n10) - ggz2 * ggz1 * (Ggtt - Gt00))
                                uuuuu = -gV * gV * rez0 * rez0 * ggz1 / 24

                                Do While Math.Abs(xxx) > ema
                                    xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                                    yyy = yyy - xxx
                                Loop

                                Gtr2 = yyy
                            Catch ex As Exception

                            End Try

                            DataGridView15(DataGridView15.Columns.Count - 1, 0).Value = CStr(Ggtt)
                            DataGridView15(DataGridView15.Columns.Count - 1, 1).Value = Format(Gtr2 * d / 1000, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 2).Value = Format(Gtr2, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 3).Value = Format(gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 4).Value = Format(hprov - fobsh0 - gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 5).Value = Format(gabopor, "0.00")
                        Catch ex As Exception

                        End Try

                        ' RISOVANIE receives the midspan distance and the governing mode text.
                        RISOVANIE(otl / 2, rezh)
                    ElseIf CDbl(TextBox20.Text) + CDbl(TextBox26.Text) > CDbl(TextBox28.Text) + CDbl(TextBox27.Text) Or (CDbl(TextBox20.Text) + CDbl(TextBox26.Text) = CDbl(TextBox28.Text) + CDbl(TextBox27.Text) And otm1 > otm2) Then

                        ' lmin0 starts at 1000, so the first clearance below that replaces it.
                        ' gabopor then tracks the distance from the first support where the
                        ' clearance is smallest.
                        Dim lmin0 As Double = 1000
                        gabopor = 0
                        Try

                            ' The span is scanned in steps of 0.1, and each point's clearance is
                            ' suspension level minus ground rise minus sag.
                            For i As Double = 0 To otl Step 0.1

                                fobsh = 0


                                ' Levels are measured from the lower ground mark. With otm1 above
                                ' otm2, the ground falls linearly from otm1 - otm2 at the first
                                ' support to 0 at the second, and hprov is the first height plus
                                ' the mark difference. Marks 2 and 0 with height 10 give hprov 12,
                                ' and ground 2 at x = 0 and 1 at midspan.
                                If otm1 > otm2 Then

                                    fobsh = (otm1 - otm2) * (otl - i) / otl
                                    hprov = CDbl(TextBox20.Text) + CDbl(TextBox26.Text) - CDbl(TextBox27.Text)

                                Else

                                    fobsh = (otm2 - otm1) * i / otl
                                    hprov = TextBox20.Text

                                End If

                                ' Sag is measured from the higher first support over the widened
                                ' span Gtemp.
                                Dim fmon As Double = Vm / (2 * Qm) * i * (Gtemp - i)

                                If lmin0 > (hprov - fobsh - fmon) Then
                                    lmin0 = hprov - fobsh - fmon
                                    gabopor = i
                                    fmax = fmon
                                    fobsh0 = fobsh
                                End If


                            Next


                            DataGridView11.Rows.Add()
                            DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Cтрела провеса при минимальном габарите, м"
                            DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(fmax, "0.00")
                            DataGridView11.Rows.Add()
                            DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Минимальный габарит, м"
                            DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(lmin0, "0.00")
                            ' As in the level layout, a clearance below row 0 of DataGridView14
                            ' sets postr and marks the cell red.
                            If lmin0 < CDbl(DataGridView14(1, 0).Value) Then
                                DataGridView11(1, DataGridView11.Rows.Count - 1).Style.BackColor = Color.Red
                                postr = 1
                            End If


                            DataGridView11.Rows.Add()
                            DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Расстояние от опоры №" & TextBox30.Text & " до точки минимального габарита, м"
                            DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(gabopor, "0.00")

                        Catch ex As Exception

                        End Try

                        Try
                            DataGridView12.Rows.Clear()
                            DataGridView12.RowCount = 6

                            DataGridView12(0, 0).Value = "Ветер и гололёд"
                            DataGridView12(1, 0).Value = CStr(Gt1t)
                            DataGridView12(2, 0).Value = Format(Gzn, "0.00")
                            DataGridView12(3, 0).Value = Format(L2 * d, "0.00")
                            Dim gor0 As Double = 0
                            Dim vert0 As Double = 0
                            Dim all0 As Double = 0

                            ' The climatic rows evaluate sag at gabopor, the distance from the
                            ' first support found by the scan.
                            all0 = L2 / (2 * Gzn) * gabopor * (Gtemp - gabopor)
                            vert0 = all0 * Math.Sqrt(1 / (1 + Ggo * Ggo / (Ue * Ue)))
                            gor0 = vert0 * Ggo / Ue

                            DataGridView12(4, 0).Value = "В=" & Format(gor0, "0.00") & "; Г=" & Format(vert0, "0.00")
                            DataGridView12(5, 0).Value = Format(hprov - fobsh0 - gor0, "0.00")

                            DataGridView12(0, 1).Value = "Максимальная температура"
                            DataGridView12(1, 1).Value = CStr(Gt0)
                            DataGridView12(2, 1).Value = Format(Ggtg, "0.00")
                            DataGridView12(3, 1).Value = Format(gV * d, "0.00")
                            DataGridView12(4, 1).Value = Format(gV / (2 * Ggtg) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView12(5, 1).Value = Format(hprov - fobsh0 - gV / (2 * Ggtg) * gabopor * (Gtemp - gabopor), "0.00")

                            DataGridView12(0, 2).Value = "Минимальная температура"
                            DataGridView12(1, 2).Value = CStr(Gt1)
                            DataGridView12(2, 2).Value = Format(ugol, "0.00")
                            DataGridView12(3, 2).Value = Format(gV * d, "0.00")
                            DataGridView12(4, 2).Value = Format(gV / (2 * ugol) * gabopor * (Gtemp - gabopor), "0.00")

                            mingab0 = Format(gV / (2 * ugol) * gabopor * (Gtemp - gabopor), "0.000")
                            mingab = gV / (2 * ugol) * gabopor * (Gtemp - gabopor)

                            DataGridView12(5, 2).Value = Format(hprov - fobsh0 - gV / (2 * ugol) * gabopor * (Gtemp - gabopor), "0.00")

                            DataGridView12(0, 3).Value = "Среднегодовая температура"
                            DataGridView12(1, 3).Value = CStr(Gv01)
                            DataGridView12(2, 3).Value = Format(Ggt, "0.00")
                            DataGridView12(3, 3).Value = Format(gV * d, "0.00")
                            DataGridView12(4, 3).Value = Format(gV / (2 * Ggt) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView12(5, 3).Value = Format(hprov - fobsh0 - gV / (2 * Ggt) * gabopor * (Gtemp - gabopor), "0.00")

                            DataGridView12(0, 4).Value = "Гололед (без ветра)"
                            DataGridView12(1, 4).Value = CStr(Gt1t)
                            DataGridView12(2, 4).Value = Format(Ggtv2, "0.00")
                            DataGridView12(3, 4).Value = Format(Ggo * d, "0.00")
                            DataGridView12(4, 4).Value = Format(Ggo / (2 * Ggtv2) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView12(5, 4).Value = Format(hprov - fobsh0 - Ggo / (2 * Ggtv2) * gabopor * (Gtemp - gabopor), "0.00")

                            DataGridView12(0, 5).Value = "Ветер (без гололёда)"
                            DataGridView12(1, 5).Value = CStr(Gv02t)
                            DataGridView12(2, 5).Value = Format(Ggtg2, "0.00")
                            DataGridView12(3, 5).Value = Format(L1 * d, "0.00")

                            gor0 = 0
                            vert0 = 0
                            all0 = 0

                            all0 = L1 / (2 * Ggtg2) * gabopor * (Gtemp - gabopor)
                            vert0 = all0 * Math.Sqrt(1 / (1 + gV * gV / (gGV * gGV)))
                            gor0 = vert0 * gV / gGV

                            DataGridView12(4, 5).Value = "В=" & Format(gor0, "0.00") & "; Г=" & Format(vert0, "0.00")
                            DataGridView12(5, 5).Value = Format(hprov - fobsh0 - gor0, "0.00")
                        Catch ex As Exception

                        End Try
                        '
                        '   Расчет мин-го габ-а при угле mnt-a =0 при наклонном подвс-ния опор
                        '
                        Try
                            Dim rez0 As Double = 0

                            If TextBox46.Text <> "" And TextBox46.Text <> Nothing And TextBox46.Text <> "0" Then
                                rez0 = TextBox46.Text.Replace(".", ",")
                            Else
                                rez0 = otl
                            End If
                            Dim Gt00 As Double = 0
                            Dim Gv020 As Double = 0
                            Dim n10 As Double = 0
                            Dim rez00 As String = ""
                            If Math.Abs((otl - rez0) * 100 / rez0) > 5 Then
                                Call REZHIMMON(Gtmin, gV, Gp1, ggz1, ggz2, Gv01, Gt1, Ggtt, ggab, rez0, Gt00, Gv020, n10, rez00)
                            Else
                                Gt00 = rez
                                Gv020 = n1
                                n10 = n4
                                rez00 = debug
                            End If

                            uuuu = 0
                            uuuuu = 0
                            xxx = 500
                            yyy = 500

                            Dim cwidth As DataGridViewColumn
                            Dim Gtr2 As Double = 0
                            Ggtt = tnaib


                            ema = 0.01
                            DataGridView15.Rows.Clear()

                            DataGridView15.Columns.Clear()
                            DataGridView15.RowCount = 6
                            DataGridView15.ColumnCount = 1

                            DataGridView15(0, 0).Value = "Температура монтажа, гр.С"
                            DataGridView15(0, 1).Value = "Монтажные нагрузки, кН"
                            DataGridView15(0, 2).Value = "Напряжение в проводе, МПа"
                            DataGridView15(0, 3).Value = "Монтажная стрела провеса, м"
                            DataGridView15(0, 4).Value = "Габарит, м"
                            DataGridView15(0, 5).Value = "Расстояние от опоры №" & TextBox30.Text & " до габарита, м"
                            DataGridView15.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
                            DataGridView15.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView15.Columns(0).HeaderText = "Параметр при t, гр.С"
                            DataGridView15.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                            DataGridView15.Columns.Add(Ggtt, Ggtt)

                            cwidth = DataGridView15.Columns.Item(DataGridView15.Columns.Count - 1)
                            cwidth.Width = 60
                            cwidth.SortMode = DataGridViewColumnSortMode.NotSortable
                            cwidth.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            xxx = Gp1
                            yyy = Gp1


                            Try
                                uuuu = -(n10 - Gv020 * Gv020 * rez0 * rez0 * ggz1 / (24 * n10 * n10) - ggz2 * ggz1 * (Ggtt - Gt00))
                                uuuuu = -gV * gV * rez0 * rez0 * ggz1 / 24

                                Do While Math.Abs(xxx) > ema
                                    xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                                    yyy = yyy - xxx
                                Loop

                                Gtr2 = yyy
                            Catch ex As Exception

                            End Try

                            DataGridView15(DataGridView15.Columns.Count - 1, 0).Value = CStr(Ggtt)
                            DataGridView15(DataGridView15.Columns.Count - 1, 1).Value = Format(Gtr2 * d / 1000, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 2).Value = Format(Gtr2, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 3).Value = Format(gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 4).Value = Format(hprov - fobsh0 - gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 5).Value = Format(gabopor, "0.00")
                            For q = -100 To 100 Step 10
                                If q > tnaib And q < Gt0 Then
                                    Ggtt = q
                                    DataGridView15.Columns.Add(Ggtt, Ggtt)
                                    cwidth = DataGridView15.Columns.Item(DataGridView15.Columns.Count - 1)
                                    cwidth.Width = 60
                                    cwidth.SortMode = DataGridViewColumnSortMode.NotSortable
                                    cwidth.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    xxx = Gp1
                                    yyy = Gp1

                                    Try
                                        uuuu = -(n10 - Gv020 * Gv020 * rez0 * rez0 * ggz1 / (24 * n10 * n10) - ggz2 * ggz1 * (Ggtt - Gt00))
                                        uuuuu = -gV * gV * rez0 * rez0 * ggz1 / 24

                                        Do While Math.Abs(xxx) > ema
                                            xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                                            yyy = yyy - xxx
                                        Loop

                                        Gtr2 = yyy
                                    Catch ex As Exception

                                    End Try

                                    DataGridView15(DataGridView15.Columns.Count - 1, 0).Value = CStr(Ggtt)
                                    DataGridView15(DataGridView15.Columns.Count - 1, 1).Value = Format(Gtr2 * d / 1000, "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 2).Value = Format(Gtr2, "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 3).Value = Format(gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 4).Value = Format(hprov - fobsh0 - gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 5).Value = Format(gabopor, "0.00")
                                End If
                            Next

                            Ggtt = Gt0
                            DataGridView15.Columns.Add(Ggtt, Ggtt)
                            cwidth = DataGridView15.Columns.Item(DataGridView15.Columns.Count - 1)
                            cwidth.Width = 60
                            cwidth.SortMode = DataGridViewColumnSortMode.NotSortable
                            cwidth.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            xxx = Gp1
                            yyy = Gp1

                            Try
                                uuuu = -(n10 - Gv020 * Gv020 * rez0 * rez0 * ggz1 / (24 * n10 * n10) - ggz2 * ggz1 * (Ggtt - Gt00))
                                uuuuu = -gV * gV * rez0 * rez0 * ggz1 / 24

                                Do While Math.Abs(xxx) > ema
                                    xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                                    yyy = yyy - xxx
                                Loop

                                Gtr2 = yyy
                            Catch ex As Exception

                            End Try

                            DataGridView15(DataGridView15.Columns.Count - 1, 0).Value = CStr(Ggtt)
                            DataGridView15(DataGridView15.Columns.Count - 1, 1).Value = Format(Gtr2 * d / 1000, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 2).Value = Format(Gtr2, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 3).Value = Format(gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 4).Value = Format(hprov - fobsh0 - gV / (2 * Gtr2) * gabopor * (Gtemp - gabopor), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 5).Value = Format(gabopor, "0.00")
                        Catch ex As Exception

                        End Try
                        ' Here RISOVANIE receives the distance of the smallest clearance rather
                        ' than the midspan.
                        RISOVANIE(gabopor, rezh)
                    Else
                        ' Second support higher: the scan mirrors the one above, with the sag
                        ' measured from the second support.
                        Dim lmin0 As Double = 1000
                        gabopor = 0
                        hprov = 0
                        Try

                            For i As Double = 0 To otl Step 0.1

                                fobsh = 0

                                ' Ground is again measured from the lower mark. hprov is the
                                ' second height when otm1 is the higher mark, and otherwise the
                                ' second height plus the mark difference.
                                If otm1 > otm2 Then
                                    fobsh = (otm1 - otm2) * (otl - i) / otl
                                    hprov = TextBox28.Text
                                Else
                                    fobsh = (otm2 - otm1) * i / otl
                                    hprov = CDbl(TextBox27.Text) + CDbl(TextBox28.Text) - CDbl(TextBox26.Text)
                                End If
                                ' The distance from the second support is otl - i, and the sag
                                ' uses it in place of i. gabopor is still stored as i, the
                                ' distance from the first support.
                                Dim fmon As Double = Vm / (2 * Qm) * (otl - i) * (Gtemp - (otl - i))
                                If lmin0 > (hprov - fobsh - fmon) Then
                                    lmin0 = hprov - fobsh - fmon
                                    gabopor = i
                                    fmax = fmon
                                    fobsh0 = fobsh
                                End If


                            Next


                            DataGridView11.Rows.Add()
                            DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Cтрела провеса при минимальном габарите, м"
                            DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(fmax, "0.00")


                            DataGridView11.Rows.Add()
                            DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Минимальный габарит, м"
                            DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(lmin0, "0.00")
                            If lmin0 < CDbl(DataGridView14(1, 0).Value) Then
                                DataGridView11(1, DataGridView11.Rows.Count - 1).Style.BackColor = Color.Red
                                postr = 1
                            End If


                            DataGridView11.Rows.Add()
                            DataGridView11(0, DataGridView11.Rows.Count - 1).Value = "Расстояние от опоры №" & TextBox30.Text & " до точки минимального габарита, м"
                            DataGridView11(1, DataGridView11.Rows.Count - 1).Value = Format(gabopor, "0.00")

                        Catch ex As Exception

                        End Try

                        Try
                            DataGridView12.Rows.Clear()
                            DataGridView12.RowCount = 6

                            DataGridView12(0, 0).Value = "Ветер и гололёд"
                            DataGridView12(1, 0).Value = CStr(Gt1t)
                            DataGridView12(2, 0).Value = Format(Gzn, "0.00")
                            DataGridView12(3, 0).Value = Format(L2 * d, "0.00")
                            Dim gor0 As Double = 0
                            Dim vert0 As Double = 0
                            Dim all0 As Double = 0

                            ' Sag is evaluated at otl - gabopor, the distance from the second
                            ' support, to match the scan above.
                            all0 = L2 / (2 * Gzn) * (otl - gabopor) * (Gtemp - (otl - gabopor))
                            vert0 = all0 * Math.Sqrt(1 / (1 + Ggo * Ggo / (Ue * Ue)))
                            gor0 = vert0 * Ggo / Ue

                            DataGridView12(4, 0).Value = "В=" & Format(gor0, "0.00") & "; Г=" & Format(vert0, "0.00")
                            DataGridView12(5, 0).Value = Format(hprov - fobsh0 - gor0, "0.00")

                            DataGridView12(0, 1).Value = "Максимальная температура"
                            DataGridView12(1, 1).Value = CStr(Gt0)
                            DataGridView12(2, 1).Value = Format(Ggtg, "0.00")
                            DataGridView12(3, 1).Value = Format(gV * d, "0.00")
                            DataGridView12(4, 1).Value = Format(gV / (2 * Ggtg) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")
                            DataGridView12(5, 1).Value = Format(hprov - fobsh0 - gV / (2 * Ggtg) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")

                            DataGridView12(0, 2).Value = "Минимальная температура"
                            DataGridView12(1, 2).Value = CStr(Gt1)
                            DataGridView12(2, 2).Value = Format(ugol, "0.00")
                            DataGridView12(3, 2).Value = Format(gV * d, "0.00")
                            DataGridView12(4, 2).Value = Format(gV / (2 * ugol) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")

                            mingab0 = Format(gV / (2 * ugol) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.000")
                            mingab = gV / (2 * ugol) * (otl - gabopor) * (Gtemp - (otl - gabopor))

                            DataGridView12(5, 2).Value = Format(hprov - fobsh0 - gV / (2 * ugol) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")

                            DataGridView12(0, 3).Value = "Среднегодовая температура"
                            DataGridView12(1, 3).Value = CStr(Gv01)
                            DataGridView12(2, 3).Value = Format(Ggt, "0.00")
                            DataGridView12(3, 3).Value = Format(gV * d, "0.00")
                            DataGridView12(4, 3).Value = Format(gV / (2 * Ggt) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")
                            DataGridView12(5, 3).Value = Format(hprov - fobsh0 - gV / (2 * Ggt) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")

                            DataGridView12(0, 4).Value = "Гололед (без ветра)"
                            DataGridView12(1, 4).Value = CStr(Gt1t)
                            DataGridView12(2, 4).Value = Format(Ggtv2, "0.00")
                            DataGridView12(3, 4).Value = Format(Ggo * d, "0.00")
                            DataGridView12(4, 4).Value = Format(Ggo / (2 * Ggtv2) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")
                            DataGridView12(5, 4).Value = Format(hprov - fobsh0 - Ggo / (2 * Ggtv2) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")

                            DataGridView12(0, 5).Value = "Ветер (без гололёда)"
                            DataGridView12(1, 5).Value = CStr(Gv02t)
                            DataGridView12(2, 5).Value = Format(Ggtg2, "0.00")
                            DataGridView12(3, 5).Value = Format(L1 * d, "0.00")

                            gor0 = 0
                            vert0 = 0
                            all0 = 0

                            all0 = L1 / (2 * Ggtg2) * (otl - gabopor) * (Gtemp - (otl - gabopor))
                            vert0 = all0 * Math.Sqrt(1 / (1 + gV * gV / (gGV * gGV)))
                            gor0 = vert0 * gV / gGV

                            DataGridView12(4, 5).Value = "В=" & Format(gor0, "0.00") & "; Г=" & Format(vert0, "0.00")
                            DataGridView12(5, 5).Value = Format(hprov - fobsh0 - gor0, "0.00")
                        Catch ex As Exception

                        End Try
                        '
                        '   Расчет мин-го габ-а при угле mnt-a =0 при наклонном подвс-ния опор
                        '
                        Try
                            Dim rez0 As Double = 0

                            If TextBox46.Text <> "" And TextBox46.Text <> Nothing And TextBox46.Text <> "0" Then
                                rez0 = TextBox46.Text.Replace(".", ",")
                            Else
                                rez0 = otl
                            End If
                            Dim Gt00 As Double = 0
                            Dim Gv020 As Double = 0
                            Dim n10 As Double = 0
                            Dim rez00 As String = ""
                            If Math.Abs((otl - rez0) * 100 / rez0) > 5 Then
                                Call REZHIMMON(Gtmin, gV, Gp1, ggz1, ggz2, Gv01, Gt1, Ggtt, ggab, rez0, Gt00, Gv020, n10, rez00)
                            Else
                                Gt00 = rez
                                Gv020 = n1
                                n10 = n4
                                rez00 = debug
                            End If

                            uuuu = 0
                            uuuuu = 0
                            xxx = 100
                            yyy = 100

                            Dim cwidth As DataGridViewColumn
                            Dim Gtr2 As Double = 0
                            ' This branch starts the installation table at tnaib.
                            ' The 10-degree columns are those strictly between tnaib and Gt0.
                            Ggtt = tnaib


                            ema = 0.01
                            DataGridView15.Rows.Clear()

                            DataGridView15.Columns.Clear()
                            DataGridView15.RowCount = 6
                            DataGridView15.ColumnCount = 1

                            DataGridView15(0, 0).Value = "Температура монтажа, гр.С"
                            DataGridView15(0, 1).Value = "Монтажные нагрузки, кН"
                            DataGridView15(0, 2).Value = "Напряжение в проводе, МПа"
                            DataGridView15(0, 3).Value = "Монтажная стрела провеса, м"
                            DataGridView15(0, 4).Value = "Габарит, м"
                            DataGridView15(0, 5).Value = "Расстояние от опоры №" & TextBox30.Text & " до габарита, м"
                            DataGridView15.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
                            DataGridView15.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView15.Columns(0).HeaderText = "Параметр при t, гр.С"
                            DataGridView15.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                            DataGridView15.Columns.Add(Ggtt, Ggtt)

                            cwidth = DataGridView15.Columns.Item(DataGridView15.Columns.Count - 1)
                            cwidth.Width = 60
                            cwidth.SortMode = DataGridViewColumnSortMode.NotSortable
                            cwidth.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            xxx = Gp1
                            yyy = Gp1


                            Try
                                uuuu = -(n10 - Gv020 * Gv020 * rez0 * rez0 * ggz1 / (24 * n10 * n10) - ggz2 * ggz1 * (Ggtt - Gt00))
                                uuuuu = -gV * gV * rez0 * rez0 * ggz1 / 24

                                Do While Math.Abs(xxx) > ema
                                    xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                                    yyy = yyy - xxx
                                Loop

                                Gtr2 = yyy
                            Catch ex As Exception

                            End Try

                            DataGridView15(DataGridView15.Columns.Count - 1, 0).Value = CStr(Ggtt)
                            DataGridView15(DataGridView15.Columns.Count - 1, 1).Value = Format(Gtr2 * d / 1000, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 2).Value = Format(Gtr2, "0.00")
                            ' Row 5 shows gabopor measured from the first support, while the sag
                            ' uses otl - gabopor.
                            DataGridView15(DataGridView15.Columns.Count - 1, 3).Value = Format(gV / (2 * Gtr2) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 4).Value = Format(hprov - fobsh0 - gV / (2 * Gtr2) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 5).Value = Format(gabopor, "0.00")
                            For q = -100 To 100 Step 10
                                If q > tnaib And q < Gt0 Then
                                    Ggtt = q
                                    DataGridView15.Columns.Add(Ggtt, Ggtt)
                                    cwidth = DataGridView15.Columns.Item(DataGridView15.Columns.Count - 1)
                                    cwidth.Width = 60
                                    cwidth.SortMode = DataGridViewColumnSortMode.NotSortable
                                    cwidth.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    xxx = Gp1
                                    yyy = Gp1

                                    Try
                                        uuuu = -(n10 - Gv020 * Gv020 * rez0 * rez0 * ggz1 / (24 * n10 * n10) - ggz2 * ggz1 * (Ggtt - Gt00))
                                        uuuuu = -gV * gV * rez0 * rez0 * ggz1 / 24

                                        Do While Math.Abs(xxx) > ema
                                            xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                                            yyy = yyy - xxx
                                        Loop

                                        Gtr2 = yyy
                                    Catch ex As Exception

                                    End Try

                                    DataGridView15(DataGridView15.Columns.Count - 1, 0).Value = CStr(Ggtt)
                                    DataGridView15(DataGridView15.Columns.Count - 1, 1).Value = Format(Gtr2 * d / 1000, "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 2).Value = Format(Gtr2, "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 3).Value = Format(gV / (2 * Gtr2) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 4).Value = Format(hprov - fobsh0 - gV / (2 * Gtr2) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")
                                    DataGridView15(DataGridView15.Columns.Count - 1, 5).Value = Format(gabopor, "0.00")
                                End If
                            Next

                            Ggtt = Gt0
                            DataGridView15.Columns.Add(Ggtt, Ggtt)
                            cwidth = DataGridView15.Columns.Item(DataGridView15.Columns.Count - 1)
                            cwidth.Width = 60
                            cwidth.SortMode = DataGridViewColumnSortMode.NotSortable
                            cwidth.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            xxx = Gp1
                            yyy = Gp1

                            Try
                                uuuu = -(n10 - Gv020 * Gv020 * rez0 * rez0 * ggz1 / (24 * n10 * n10) - ggz2 * ggz1 * (Ggtt - Gt00))
                                uuuuu = -gV * gV * rez0 * rez0 * ggz1 / 24

                                Do While Math.Abs(xxx) > ema
                                    xxx = (yyy * yyy * yyy + uuuu * yyy * yyy + uuuuu) / (3 * yyy * yyy + 2 * uuuu * yyy)
                                    yyy = yyy - xxx
                                Loop

                                Gtr2 = yyy
                            Catch ex As Exception

                            End Try

                            DataGridView15(DataGridView15.Columns.Count - 1, 0).Value = CStr(Ggtt)
                            DataGridView15(DataGridView15.Columns.Count - 1, 1).Value = Format(Gtr2 * d / 1000, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 2).Value = Format(Gtr2, "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 3).Value = Format(gV / (2 * Gtr2) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 4).Value = Format(hprov - fobsh0 - gV / (2 * Gtr2) * (otl - gabopor) * (Gtemp - (otl - gabopor)), "0.00")
                            DataGridView15(DataGridView15.Columns.Count - 1, 5).Value = Format(gabopor, "0.00")
                        Catch ex As Exception

                        End Try

                        ' RISOVANIE receives gabopor, measured from the first support.
                        RISOVANIE(gabopor, rezh)
                    End If

                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try
            '
            '   Очистка выделения в временных DataGridView (для избежания ошибки)
            '
            Try
                DataGridView11.ClearSelection()
                DataGridView12.ClearSelection()
                DataGridView15.ClearSelection()
                DataGridView11.CurrentCell = Nothing
                DataGridView12.CurrentCell = Nothing
                DataGridView15.CurrentCell = Nothing
            Catch ex As Exception

            End Try

            '
            'ПРОВЕРКА ГАБАРИТА
            '
            TabControl4.SelectedIndex = 1
            TabControl5.SelectedIndex = 0
            ' postr = 0 means every clearance checked above met the required value. Only then are
            ' the results recorded and the follow-up routines run.
            If postr = 0 Then
                Try
                    ' masrez(53) to masrez(56) pack the temperatures, stresses, loads and sags of
                    ' the six DataGridView12 rows, separated by ^.
                    masrez(53) = DataGridView12(1, 0).Value + "^" + DataGridView12(1, 1).Value + "^" + DataGridView12(1, 2).Value + "^" + DataGridView12(1, 3).Value + "^" + DataGridView12(1, 4).Value + "^" + DataGridView12(1, 5).Value
                    masrez(54) = DataGridView12(2, 0).Value + "^" + DataGridView12(2, 1).Value + "^" + DataGridView12(2, 2).Value + "^" + DataGridView12(2, 3).Value + "^" + DataGridView12(2, 4).Value + "^" + DataGridView12(2, 5).Value
                    ' Column 3 holds load times d, so dividing by d stores the per-unit load
                    ' again.
                    masrez(55) = Format(CDbl(DataGridView12(3, 0).Value) / d, "0.00") + "^" + Format(CDbl(DataGridView12(3, 1).Value) / d, "0.00") + "^" + Format(CDbl(DataGridView12(3, 2).Value) / d, "0.00") + "^" + Format(CDbl(DataGridView12(3, 3).Value) / d, "0.00") + "^" + Format(CDbl(DataGridView12(3, 4).Value) / d, "0.00") + "^" + Format(CDbl(DataGridView12(3, 5).Value) / d, "0.00")
                    masrez(56) = DataGridView12(4, 0).Value + "^" + DataGridView12(4, 1).Value + "^" + DataGridView12(4, 2).Value + "^" + DataGridView12(4, 3).Value + "^" + DataGridView12(4, 4).Value + "^" + DataGridView12(4, 5).Value

                Catch ex As Exception

                End Try

                Try
                    ' masrez(62) gets one entry per temperature column: temperature, stress,
                    ' force, sag and clearance joined by ";", with entries joined by "^".
                    ' Appending works because masrez(62) was emptied at the start.
                    For k = 1 To DataGridView15.ColumnCount - 1
                        Dim strok0
                        strok0 = DataGridView15(k, 0).Value + ";" + DataGridView15(k, 2).Value + ";" + DataGridView15(k, 1).Value + ";" + DataGridView15(k, 3).Value + ";" + DataGridView15(k, 4).Value
                        masrez(62) = masrez(62) + strok0 + "^"
                    Next

                    If masrez(62).EndsWith("^") Then
                        masrez(62) = masrez(62).Substring(0, masrez(62).Length - 1)
                    End If


                Catch ex As Exception

                End Try
                ' REZKOF = 1 records a complete run and keeps ToolStripButton29 visible past the
                ' final test.
                REZKOF = 1
                ToolStripButton29.Visible = True
                ToolStripSeparator18.Visible = True
                ToolStripButton8.Visible = True

                Try
                    Label63.Text = "Выполни проверку!"
                    Label63.ForeColor = Color.Black
                Catch ex As Exception

                End Try
                Try

                    PictureBox8.Visible = False
                    PictureBox10.Visible = False
                    PictureBox13.Visible = False
                    PictureBox12.Visible = False
                    PictureBox15.Visible = False
                    PictureBox14.Visible = False
                    PictureBox11.Visible = False
                    PictureBox9.Visible = False


                Catch ex As Exception

                End Try

                Try
                    ' Label73 shows TextBox37 times 1.15. k = 1 + 0.5 * (TextBox39 / TextBox40 -
                    ' 1), so 30 and 20 give 1.25. n reads k back from Label85 with the "k = "
                    ' prefix stripped, so it uses k rounded to two decimals. With TextBox38 1.5
                    ' and TextBox37 10, n = 1.5 * 1.15 * 10 / (30 / 1.25) = 17.25 / 24, about
                    ' 0.719.
                    Label73.Text = "= " & TextBox37.Text * 1.15 & " кВ"
                    Label85.Text = "k = " & Format(1 + 0.5 * (TextBox39.Text / TextBox40.Text - 1), "0.00")
                    Label88.Text = "n = " & Format(TextBox38.Text * 1.15 * TextBox37.Text / (TextBox39.Text / Label85.Text.Replace("k = ", "")), "0.000")
                    ' TextBox41 is the whole part of n plus one, so 0.719 gives 1 and exactly 3
                    ' gives 4.
                    TextBox41.Text = Math.Truncate(CDbl(Label88.Text.Replace("n = ", ""))) + 1

                Catch ex As Exception

                End Try

                Try

                    ' If fmax is still 0, no sag was computed, and columns 1 to 11 of row rr are
                    ' emptied.
                    If fmax = 0 Then
                        DataGridView17(1, rr).Value = ""
                        DataGridView17(2, rr).Value = ""
                        DataGridView17(3, rr).Value = ""
                        DataGridView17(4, rr).Value = ""
                        DataGridView17(5, rr).Value = ""
                        DataGridView17(6, rr).Value = ""
                        DataGridView17(7, rr).Value = ""
                        DataGridView17(8, rr).Value = ""
                        DataGridView17(9, rr).Value = ""
                        DataGridView17(10, rr).Value = ""
                        DataGridView17(11, rr).Value = ""
                    Else
                        ' TextBox20 and TextBox28 still hold the raised heights here; the typed
                        ' ones come back only at label 999. Columns 8 to 11 hold gV, ugol, fmax
                        ' and mingab at full precision, next to the formatted values.
                        DataGridView17(1, rr).Value = TextBox20.Text
                        DataGridView17(2, rr).Value = TextBox28.Text
                        DataGridView17(3, rr).Value = rezh
                        DataGridView17(4, rr).Value = Format(fmax, "0.000").Replace(".", ",")
                        DataGridView17(5, rr).Value = CStr(Vm)
                        DataGridView17(6, rr).Value = CStr(Qm)
                        DataGridView17(7, rr).Value = mingab0
                        DataGridView17(8, rr).Value = CStr(gV)
                        DataGridView17(9, rr).Value = CStr(ugol)
                        DataGridView17(10, rr).Value = CStr(fmax)
                        DataGridView17(11, rr).Value = CStr(mingab)

                        Try
                            OPRGabar()
                        Catch ex As Exception

                        End Try

                        Try
                            ' OPRGabarK runs only when TextBox56 is filled, nonzero and below the
                            ' span length, and ComboBox32 has a choice. Otherwise TextBox49 is set
                            ' to "0".
                            If TextBox56.Text <> "0" And TextBox56.Text <> "" And ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                                If CDbl(TextBox56.Text) < CDbl(TextBox32.Text) Then
                                    OPRGabarK()
                                Else
                                    TextBox49.Text = "0"
                                End If
                            Else
                                TextBox49.Text = "0"
                            End If
                        Catch ex As Exception

                        End Try


                    End If

                    DataGridView17.CurrentCell = Nothing
                    DataGridView17.ClearSelection()
                Catch ex As Exception

                End Try

                ' PODBOR and ARMATURA run after DataGridView17 is updated, and only on the passing
                ' path.
                PODBOR()
                ARMATURA()
                MsgBox("РАСЧЕТ выполнен!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")


            Else
                ' A failed clearance leaves REZKOF at 0 and hides ToolStripButton29. Results
                ' already shown stay in the grids.
                MsgBox("ГАБАРИТ не выдерживается!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                ToolStripButton29.Visible = False


            End If

        Catch ex As Exception
        End Try
999:
        ' Every jump to 999 and the normal end land here. PODVEC is 1 while the typed heights are
        ' written back and 0 afterwards, so it is 0 whenever the handler returns.
        PODVEC = 1
        Try
            TextBox20.Text = ZamO
            TextBox28.Text = ZamONgr
        Catch ex As Exception

        End Try
        PODVEC = 0

        ' If REZKOF is still 0, the run did not pass, so ToolStripButton29 is hidden.
        If REZKOF = 0 Then
            ToolStripButton29.Visible = False

        End If
    End Sub
End Class

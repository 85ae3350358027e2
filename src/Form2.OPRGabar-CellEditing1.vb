' Computes, for each row of DataGridView17, the smallest vertical gap between a parabolic sag
' curve and a reference level, and keeps the overall minimum across rows in result text boxes:
' TextBox54 and TextBox154 for OPRGabar, TextBox49 and TextBox149 for OPRGabarK. Both methods read
' span geometry from form text boxes, take load columns chosen by RadioButton4 and a mode chosen
' by a combo box, then sample positions along the span. Each resets its result boxes to "0" first
' and treats that text as "nothing stored yet". OPRGabarK adds offsets from rows of DataGridView50
' and DataGridView51 linked to DataGridView17 rows by row number. The other handlers add and
' delete rows in those two grids, and attach TextChanged filters to grid editing controls so typed
' text keeps only digits, commas and minus signs.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes the right support's values into account only after a sweep has finished. Every
    ''' candidate gap is end height minus a linear term minus a parabolic term, and only the lowest
    ''' one over all rows is kept. Exceptions thrown in the inner Try stop the row loop, and
    ''' whatever is already in the result boxes stays there.
    ''' </summary>
    Private Sub OPRGabar()
        Try

            Dim A As Double = 0
            Dim d As Double = 0
            Dim WT, WK, NT, NK As Double

            ' A is recomputed for each row before it is used. This line still converts four text
            ' boxes, so non-numeric text ends the whole method through the outer Catch before
            ' TextBox54 and TextBox154 are reset.
            A = Math.Abs(CDbl(TextBox20.Text) + CDbl(TextBox26.Text) - (CDbl(TextBox28.Text) + CDbl(TextBox27.Text)))


            Dim m As Double = 0

            ' Every dot is swapped for a comma before the implicit conversion to Double, so a
            ' dotted entry parses where the current culture uses a comma as the decimal separator.
            Dim TDDOP As Double = TextBox32.Text.Replace(".", ",")

            Dim Wi As Double = 0
            Dim Wid As Double = 0

            Dim G0, D0 As Double


            Try
                Dim La As Double = TextBox26.Text
                Dim Lz As Double = TextBox27.Text

                ' "0" means no result yet. Real results are always written through Format with two
                ' decimals, so the text never becomes exactly "0" again once a value is stored.
                TextBox54.Text = "0"
                TextBox154.Text = "0"


                Dim i As Integer

                'проверка на недопустимое сближение проводов и горизонтальных расстояний при максимальном отклонении от воздействия ветра
                For i = 0 To (DataGridView17.Rows.Count - 1)

                    ' Columns 1 and 2 hold the left and right offsets for this row. They are added
                    ' to La and Lz to give the two end heights.
                    Dim k0 As Double = DataGridView17.Item(1, i).Value
                    Dim km0 As Double = DataGridView17.Item(2, i).Value

                    ' This is the height difference between the two ends for this row. For
                    ' example, La=10, k0=2, Lz=9, km0=1 gives |10+2-9-1| = 2.
                    A = Math.Abs(La + k0 - Lz - km0)

                    'определение нагрузок в зависимости от сечения провода
                    If RadioButton4.Checked = True Then

                        ' With RadioButton4 checked, d, D0 and G0 come from columns 4 to 6.
                        ' Otherwise they come from columns 7 to 9 of the same row.
                        d = DataGridView17.Item(4, i).Value
                        D0 = DataGridView17.Item(5, i).Value
                        G0 = DataGridView17.Item(6, i).Value

                    Else
                        d = DataGridView17.Item(7, i).Value
                        D0 = DataGridView17.Item(8, i).Value
                        G0 = DataGridView17.Item(9, i).Value
                    End If

                    ' Mode 0 sweeps the whole span, from 0 to TDDOP. Modes 1 and 2 are handled by
                    ' the separate If further down, over a position range the user enters.
                    If ComboBox28.SelectedIndex = 0 Then

                        ' WT lengthens the span by 2*G0*A/(TDDOP*D0). For example, TDDOP=100,
                        ' G0=1000, A=5, D0=1 gives WT = 100+100 = 200. When A is 0, WT equals
                        ' TDDOP.
                        WT = TDDOP + ((2 * G0 * A / (TDDOP * D0)))

                        'проверка на недопустимое сближение проводов и горизонтальных расстояний при максимальном отклонении от воздействия ветра
                        If WT = TDDOP And La = Lz Or k0 = km0 And La = Lz Then

                            ' And binds tighter than Or, so this branch runs when La equals Lz and
                            ' either A is zero or k0 equals km0. The gap is then simply k0 - d,
                            ' with no sweep.
                            Wi = TDDOP / 2
                            WT = TDDOP
                            WK = k0

                            ' The first value is written directly, and later rows replace it only
                            ' if they are smaller. Comparing Text with a Double converts the text
                            ' to Double.
                            If TextBox54.Text = "0" Then
                                TextBox54.Text = Format(WK - d, "0.00") ' провода параллельные
                            Else
                                If TextBox54.Text > (WK - d) Then
                                    TextBox54.Text = Format(WK - d, "0.00")
                                    ' The first write above leaves TextBox154 at "0". d is
                                    ' recorded only when a later row lowers the stored minimum.
                                    TextBox154.Text = Format(d, "0.00")
                                End If
                            End If


                        Else

                            ' This branch is taken when the left end is higher. If both ends are
                            ' equal, La > Lz decides. The Else branch mirrors the calculation from
                            ' the right support.
                            If k0 + La > km0 + Lz Or k0 + La = km0 + Lz And La > Lz Then


                                ' Starting at 1000 lets the first sample always become the
                                ' minimum. If the sweep runs no iterations, for example when TDDOP
                                ' is negative, 1000 is what gets merged below.
                                Dim minrra As Double = 1000
                                Wi = 0
                                Try

                                    ' Samples are 0.1 apart, so about TDDOP*10+1 points are taken.
                                    ' Because the 0.1 steps accumulate rounding, the last sample
                                    ' may fall just short of TDDOP.
                                    For x As Double = 0 To TDDOP Step 0.1
                                        Wid = 0
                                        If La > Lz Then
                                            ' Wid shrinks linearly from La-Lz at x=0 to 0 at
                                            ' x=TDDOP. For example, La-Lz=2, TDDOP=100, x=25 gives
                                            ' 2*75/100 = 1.5.
                                            Wid = (La - Lz) * (TDDOP - x) / TDDOP
                                            WK = k0 + La - Lz
                                        Else
                                            Wid = (Lz - La) * x / TDDOP
                                            WK = k0
                                        End If
                                        ' The parabolic term is zero at x=0 and at x=WT. With
                                        ' D0=1, G0=1000, WT=200 and x=50 it is 1/2000*50*150 =
                                        ' 3.75.
                                        Dim PR1 As Double = D0 / (2 * G0) * x * (WT - x)
                                        If minrra > WK - Wid - PR1 Then
                                            minrra = WK - Wid - PR1
                                            Wi = x
                                            m = Wid
                                            ' TextBox154 takes this sample's parabolic term only
                                            ' when the new running minimum would beat the stored
                                            ' overall one. This keeps it paired with the value
                                            ' TextBox54 ends up holding.
                                            If TextBox54.Text = "0" OrElse TextBox54.Text > minrra Then TextBox154.Text = Format(PR1, "0.00")
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                                ' This merges the sweep's minimum into the overall result. It uses
                                ' the same rule as the parallel case: write if unset, otherwise
                                ' keep the smaller value.
                                If TextBox54.Text = "0" Then
                                    TextBox54.Text = Format(minrra, "0.00")
                                Else
                                    If TextBox54.Text > minrra Then TextBox54.Text = Format(minrra, "0.00")
                                End If

                            Else


                                ' In this mirror case WK starts at 0 and is set inside the loop,
                                ' depending on which of La and Lz is larger.
                                Dim minra1 As Double = 1000
                                Wi = 0
                                WK = 0
                                Try

                                    For x As Double = 0 To TDDOP Step 0.1
                                        Wid = 0
                                        If La > Lz Then
                                            Wid = (La - Lz) * (TDDOP - x) / TDDOP
                                            ' When La > Lz the right end height is km0 alone, and
                                            ' Wid carries the La-Lz difference along the span.
                                            WK = km0
                                        Else
                                            Wid = (Lz - La) * x / TDDOP
                                            WK = Lz + km0 - La
                                        End If
                                        ' TDDOP - x is the distance from the right support, so the
                                        ' parabola is measured from that end. At x=TDDOP the term
                                        ' is zero.
                                        Dim PR11 As Double = D0 / (2 * G0) * (TDDOP - x) * (WT - (TDDOP - x))
                                        If minra1 > WK - Wid - PR11 Then
                                            minra1 = WK - Wid - PR11
                                            Wi = x
                                            m = Wid
                                            If TextBox54.Text = "0" OrElse TextBox54.Text > minra1 Then TextBox154.Text = Format(PR11, "0.00")
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try


                                If TextBox54.Text = "0" Then
                                    TextBox54.Text = Format(minra1, "0.00")
                                Else
                                    If TextBox54.Text > minra1 Then TextBox54.Text = Format(minra1, "0.00")
                                End If
                            End If
                        End If
                    End If

                    ' This is a separate If rather than an ElseIf, but it cannot overlap mode 0.
                    ' Here the sweep covers a user-entered window instead of the full span.
                    If ComboBox28.SelectedIndex = 1 Or ComboBox28.SelectedIndex = 2 Then
                        WT = TDDOP + ((2 * G0 * A / (TDDOP * D0)))

                        ' Z is subtracted from the end height, so the gap is measured relative to
                        ' this level.
                        Dim Z As Double = TextBox47.Text
                        If k0 + La > km0 + Lz Or k0 + La = km0 + Lz And La > Lz Then

                            Dim minrra2 As Double = 1000
                            Wi = 0
                            Try
                                ' If TextBox48 or TextBox52 is not numeric, this Try passes the
                                ' error on, the row loop ends, and TextBox54 stays "0".
                                NT = TextBox48.Text
                                ' The window starts at TextBox48 and its length is TextBox52. For
                                ' example, 20 and 5 give t from 20 to 25 in steps of 0.1.
                                NK = CDbl(TextBox48.Text) + CDbl(TextBox52.Text)
                                For t As Double = NT To NK Step 0.1
                                    Wid = 0
                                    ' Wid is zero and WK does not depend on t, so the smallest gap
                                    ' falls where the parabolic term is largest within the window.
                                    WK = k0 + La - Z
                                    Dim PR1 As Double = D0 / (2 * G0) * t * (WT - t)

                                    If minrra2 > WK - Wid - PR1 Then
                                        minrra2 = WK - Wid - PR1
                                        Wi = t
                                        m = Wid
                                        If TextBox54.Text = "0" OrElse TextBox54.Text > minrra2 Then TextBox154.Text = Format(PR1, "0.00")
                                    End If
                                Next
                            Catch ex As Exception
                                Throw
                            End Try

                            If TextBox54.Text = "0" Then
                                TextBox54.Text = Format(minrra2, "0.00")
                            Else
                                If TextBox54.Text > minrra2 Then TextBox54.Text = Format(minrra2, "0.00")
                            End If
                        Else

                            Dim minra2 As Double = 1000
                            Wi = 0
                            WK = 0
                            Try
                                NT = TextBox48.Text
                                NK = CDbl(TextBox48.Text) + CDbl(TextBox52.Text)
                                For t As Double = NT To NK Step 0.1
                                    Wid = 0
                                    ' The right end height, less Z, is the reference for the
                                    ' mirror case.
                                    WK = Lz + km0 - Z
                                    ' The position is measured from the right support, as in the
                                    ' mode-0 mirror branch.
                                    Dim PR11 As Double = D0 / (2 * G0) * (TDDOP - t) * (WT - (TDDOP - t))
                                    If minra2 > WK - Wid - PR11 Then
                                        minra2 = WK - Wid - PR11
                                        Wi = t
                                        m = Wid
                                        If TextBox54.Text = "0" OrElse TextBox54.Text > minra2 Then TextBox154.Text = Format(PR11, "0.00")
                                    End If
                                Next
                            Catch ex As Exception
                                Throw
                            End Try

                            If TextBox54.Text = "0" Then
                                TextBox54.Text = Format(minra2, "0.00")
                            Else
                                If TextBox54.Text > minra2 Then TextBox54.Text = Format(minra2, "0.00")
                            End If
                        End If
                    End If

                Next

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Works like OPRGabar, but each DataGridView17 row is evaluated once for every linked row of
    ''' DataGridView50 and DataGridView51. It uses ComboBox32, TextBox55 and TextBox56, and writes
    ''' absolute gaps into TextBox49 and TextBox149.
    ''' </summary>
    Private Sub OPRGabarK()
        Try

            Dim A As Double = 0
            Dim d As Double = 0
            Dim WT, WK, NT, NK As Double

            A = Math.Abs(CDbl(TextBox20.Text) + CDbl(TextBox26.Text) - (CDbl(TextBox28.Text) + CDbl(TextBox27.Text)))


            Dim m As Double = 0

            Dim TDDOP As Double = TextBox32.Text.Replace(".", ",")

            Dim Wi As Double = 0
            Dim Wid As Double = 0

            Dim G0, D0 As Double


            Try
                Dim La As Double = TextBox26.Text
                Dim Lz As Double = TextBox27.Text

                ' Both result boxes start at "0", which the merges below treat as unset.
                TextBox49.Text = "0"
                TextBox149.Text = "0"


                Dim i As Integer
                'проверка на недопустимое сближение проводов и горизонтальных расстояний при максимальном отклонении от воздействия ветра
                For i = 0 To (DataGridView17.Rows.Count - 1)

                    'При выборе профиля с двумя воздушными точками (прогибы во временной зоне)
                    For n = 0 To (DataGridView50.Rows.Count - 1)

                        ' Column 3 holds a one-based row number of DataGridView17, compared as
                        ' text. For example, "1" links the row to i=0.
                        If DataGridView50(3, n).Value = CStr(i + 1) Then

                            ' Column 1 divided by 1000 is added to both ends, so a value of 500
                            ' raises k0 and km0 by 0.5 each. Because both ends move equally, A is
                            ' the same as it would be without the offset.
                            Dim k0 As Double = CDbl(DataGridView17.Item(1, i).Value) + CDbl(DataGridView50.Item(1, n).Value) / 1000
                            Dim km0 As Double = CDbl(DataGridView17.Item(2, i).Value) + CDbl(DataGridView50.Item(1, n).Value) / 1000

                            A = Math.Abs(La + k0 - Lz - km0)

                            'определение нагрузок 
                            If RadioButton4.Checked = True Then

                                d = DataGridView17.Item(4, i).Value
                                D0 = DataGridView17.Item(5, i).Value
                                G0 = DataGridView17.Item(6, i).Value

                            Else
                                d = DataGridView17.Item(7, i).Value
                                D0 = DataGridView17.Item(8, i).Value
                                G0 = DataGridView17.Item(9, i).Value
                            End If

                            ' Indices 0, 1 and 2 all run the same calculation here.
                            If ComboBox32.SelectedIndex = 0 Or ComboBox32.SelectedIndex = 1 Or ComboBox32.SelectedIndex = 2 Then

                                WT = TDDOP + ((2 * G0 * A / (TDDOP * D0)))
                                ' Z from TextBox55 is the reference level subtracted from the end
                                ' height.
                                Dim Z As Double = TextBox55.Text
                                If k0 + La > km0 + Lz Or k0 + La = km0 + Lz And La > Lz Then

                                    Dim minrra As Double = 1000
                                    Wi = 0
                                    Try
                                        ' NT and NK both come from TextBox56, so the loop runs
                                        ' once, at that single position. If the text is not
                                        ' numeric, the error is swallowed and the 1000 starting
                                        ' value is what gets merged below.
                                        NT = TextBox56.Text
                                        NK = TextBox56.Text
                                        For x As Double = NT To NK Step 1
                                            Wid = 0
                                            WK = k0 + La - Z
                                            Dim PR1 As Double = D0 / (2 * G0) * x * (WT - x)
                                            If minrra > WK - Wid - PR1 Then
                                                minrra = WK - Wid - PR1
                                                Wi = x
                                                m = Wid
                                                ' The stored value is an absolute value, so the
                                                ' comparison uses the magnitude of the running
                                                ' minimum.
                                                If TextBox49.Text = "0" OrElse TextBox49.Text > Math.Abs(minrra) Then TextBox149.Text = Format(PR1, "0.00")
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' Only the magnitude is kept. For example, -0.4 is written as
                                    ' 0.40.
                                    minrra = Math.Abs(minrra)
                                    If TextBox49.Text = "0" Then
                                        TextBox49.Text = Format(minrra, "0.00")
                                    Else

                                        If TextBox49.Text > minrra Then TextBox49.Text = Format(minrra, "0.00")
                                    End If
                                Else

                                    Dim minra1 As Double = 1000
                                    Wi = 0
                                    WK = 0
                                    Try
                                        NT = TextBox56.Text
                                        NK = TextBox56.Text
                                        For x As Double = NT To NK Step 1
                                            Wid = 0
                                            WK = Lz + km0 - Z
                                            Dim PR11 As Double = D0 / (2 * G0) * (TDDOP - x) * (WT - (TDDOP - x))
                                            If minra1 > WK - Wid - PR11 Then
                                                minra1 = WK - Wid - PR11
                                                Wi = x
                                                m = Wid
                                                If TextBox49.Text = "0" OrElse TextBox49.Text > Math.Abs(minra1) Then TextBox149.Text = Format(PR11, "0.00")
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' The mirror branch also stores a magnitude before merging
                                    ' into TextBox49.
                                    minra1 = Math.Abs(minra1)
                                    If TextBox49.Text = "0" Then
                                        TextBox49.Text = Format(minra1, "0.00")
                                    Else

                                        If TextBox49.Text > minra1 Then TextBox49.Text = Format(minra1, "0.00")
                                    End If
                                End If
                            End If
                        End If
                    Next

                    'При выборе профиля с двумя воздушными точками (прогибы во временной зоне)
                    For n = 0 To (DataGridView51.Rows.Count - 1)

                        ' DataGridView51 links through column 0 instead of column 3 and takes its
                        ' offset from column 2. Otherwise the calculation matches the
                        ' DataGridView50 loop.
                        If DataGridView51(0, n).Value = CStr(i + 1) Then


                            ' The same offset divided by 1000 is added to both ends, so A below is
                            ' unaffected by it.
                            Dim k0 As Double = CDbl(DataGridView17.Item(1, i).Value) + CDbl(DataGridView51.Item(2, n).Value) / 1000
                            Dim km0 As Double = CDbl(DataGridView17.Item(2, i).Value) + CDbl(DataGridView51.Item(2, n).Value) / 1000

                            A = Math.Abs(La + k0 - Lz - km0)

                            'определение нагрузок 
                            If RadioButton4.Checked = True Then

                                d = DataGridView17.Item(4, i).Value
                                D0 = DataGridView17.Item(5, i).Value
                                G0 = DataGridView17.Item(6, i).Value

                            Else
                                d = DataGridView17.Item(7, i).Value
                                D0 = DataGridView17.Item(8, i).Value
                                G0 = DataGridView17.Item(9, i).Value
                            End If

                            If ComboBox32.SelectedIndex = 0 Or ComboBox32.SelectedIndex = 1 Or ComboBox32.SelectedIndex = 2 Then

                                WT = TDDOP + ((2 * G0 * A / (TDDOP * D0)))

                                Dim Z As Double = TextBox55.Text

                                If k0 + La > km0 + Lz Or k0 + La = km0 + Lz And La > Lz Then

                                    Dim minrra2 As Double = 1000
                                    Wi = 0
                                    Try
                                        NT = TextBox56.Text
                                        NK = TextBox56.Text
                                        ' With NT equal to NK, this loop also evaluates a single
                                        ' position.
                                        For y As Double = NT To NK Step 1
                                            Wid = 0
                                            WK = k0 + La - Z
                                            Dim PR1 As Double = D0 / (2 * G0) * y * (WT - y)
                                            If minrra2 > WK - Wid - PR1 Then
                                                minrra2 = WK - Wid - PR1
                                                Wi = y
                                                m = Wid
                                                If TextBox49.Text = "0" OrElse TextBox49.Text > Math.Abs(minrra2) Then TextBox149.Text = Format(PR1, "0.00")
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' As above, the minimum is turned into a magnitude before it
                                    ' is compared with TextBox49.
                                    minrra2 = Math.Abs(minrra2)
                                    If TextBox49.Text = "0" Then
                                        TextBox49.Text = Format(minrra2, "0.00")
                                    Else

                                        If TextBox49.Text > minrra2 Then TextBox49.Text = Format(minrra2, "0.00")
                                    End If
                                Else

                                    Dim minra2 As Double = 1000
                                    Wi = 0
                                    WK = 0
                                    Try
                                        NT = TextBox56.Text
                                        NK = TextBox56.Text
                                        For t As Double = NT To NK Step 1
                                            Wid = 0
                                            WK = Lz + km0 - Z
                                            Dim PR11 As Double = D0 / (2 * G0) * (TDDOP - t) * (WT - (TDDOP - t))
                                            If minra2 > WK - Wid - PR11 Then
                                                minra2 = WK - Wid - PR11
                                                Wi = t
                                                m = Wid
                                                If TextBox49.Text = "0" OrElse TextBox49.Text > Math.Abs(minra2) Then TextBox149.Text = Format(PR11, "0.00")
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    minra2 = Math.Abs(minra2)

                                    If TextBox49.Text = "0" Then
                                        TextBox49.Text = Format(minra2, "0.00")
                                    Else

                                        If TextBox49.Text > minra2 Then TextBox49.Text = Format(minra2, "0.00")
                                    End If
                                End If

                            End If
                        End If
                    Next

                Next

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any mouse button makes the clicked cell current, so the delete menu item acts on the row
    ''' under the pointer. Header clicks give index -1, throw, and are ignored.
    ''' </summary>
    Private Sub DataGridView50_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView50.CellMouseDown
        Try
            DataGridView50.CurrentCell = DataGridView50(e.ColumnIndex, e.RowIndex)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem24_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem24.Click
        Try
            ' Adds an empty row for the user to fill. OPRGabarK reads it only once column 3
            ' matches a DataGridView17 row number.
            DataGridView50.Rows.Add()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem25_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem25.Click
        Try
            ' The count check skips an empty grid. If CurrentRow is Nothing, RemoveAt throws and
            ' the message asks the user to select a row.
            If DataGridView50.RowCount > 0 Then
                DataGridView50.Rows.RemoveAt(DataGridView50.CurrentRow.Index)
            End If
        Catch ex As Exception
            MsgBox("Выбери провод для удаления!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        End Try
    End Sub

    ''' <summary>
    ''' This gives DataGridView51 the same right-click selection behaviour as DataGridView50.
    ''' </summary>
    Private Sub DataGridView51_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView51.CellMouseDown
        Try
            DataGridView51.CurrentCell = DataGridView51(e.ColumnIndex, e.RowIndex)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click
        Try
            ' Adds an empty row. OPRGabarK links it through column 0.
            DataGridView51.Rows.Add()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem27_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem27.Click
        Try
            ' Deletes the current row. A missing current row falls through to the message below.
            If DataGridView51.RowCount > 0 Then
                DataGridView51.Rows.RemoveAt(DataGridView51.CurrentRow.Index)
            End If
        Catch ex As Exception
            MsgBox("Выбери провод для удаления!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        End Try
    End Sub

    ''' <summary>
    ''' The grid raises this event each time an editing control appears. Only edits in column 1 get
    ''' the input filter.
    ''' </summary>
    Public Sub EditStart(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView9.EditingControlShowing
        Try
            If DataGridView9.RowCount > 0 Then
                If DataGridView9.CurrentCell.ColumnIndex = 1 Then
                    ' The grid reuses its editing control, so removing the handler first keeps
                    ' exactly one subscription. Removing a handler that is not attached does
                    ' nothing.
                    RemoveHandler DataGridView9.EditingControl.TextChanged, AddressOf CellEditing
                    AddHandler DataGridView9.EditingControl.TextChanged, AddressOf CellEditing
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Attaches the same digit filter to column 1 of DataGridView14, through CellEditing1.
    ''' </summary>
    Public Sub EditStart1(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView14.EditingControlShowing
        Try

            If DataGridView14.RowCount > 0 Then
                If DataGridView14.CurrentCell.ColumnIndex = 1 Then
                    ' As in EditStart, remove then add leaves CellEditing1 attached exactly once.
                    RemoveHandler DataGridView14.EditingControl.TextChanged, AddressOf CellEditing1
                    AddHandler DataGridView14.EditingControl.TextChanged, AddressOf CellEditing1
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Edits in columns 1, 2 and 3 of DataGridView50 get CellEditing2, which is attached once by
    ''' the same remove-then-add pair.
    ''' </summary>
    Public Sub EditStart2(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView50.EditingControlShowing
        Try
            If DataGridView50.RowCount > 0 Then
                If DataGridView50.CurrentCell.ColumnIndex = 1 Or DataGridView50.CurrentCell.ColumnIndex = 2 Or DataGridView50.CurrentCell.ColumnIndex = 3 Then
                    RemoveHandler DataGridView50.EditingControl.TextChanged, AddressOf CellEditing2
                    AddHandler DataGridView50.EditingControl.TextChanged, AddressOf CellEditing2
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For DataGridView51 the watched columns are 0, 2 and 3, and the handler is CellEditing4.
    ''' </summary>
    Public Sub EditStart3(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView51.EditingControlShowing
        Try
            If DataGridView51.RowCount > 0 Then
                If DataGridView51.CurrentCell.ColumnIndex = 3 Or DataGridView51.CurrentCell.ColumnIndex = 2 Or DataGridView51.CurrentCell.ColumnIndex = 0 Then
                    RemoveHandler DataGridView51.EditingControl.TextChanged, AddressOf CellEditing4
                    AddHandler DataGridView51.EditingControl.TextChanged, AddressOf CellEditing4
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every keystroke in the editing control. Any character outside digits, comma and
    ''' minus is removed as soon as it is typed.
    ''' </summary>
    Public Sub CellEditing(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Once attached, the handler stays on the reused control even when another column is
            ' edited, so the column is checked again here.
            If DataGridView9.CurrentCell.ColumnIndex = 1 Then
                Dim TX As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                ' The pattern matches any single character that is not a digit, a comma or a
                ' minus. A minus or comma is accepted anywhere and any number of times.
                Dim strCheck As String = "[^0-9,-]"

                ' Если введено что не то, то:
                If System.Text.RegularExpressions.Regex.IsMatch(TX.Text, strCheck) Then
                    Dim curPos As Integer = TX.SelectionStart
                    ' Counts the rejected characters before the caret. For example, "12a3" with
                    ' the caret at 3 gives 1, so after cleaning the caret lands after "12".
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(TX.Text.Substring(0, curPos), strCheck).Count
                    ' Setting Text raises TextChanged again. That nested call finds nothing to
                    ' remove and returns without changes.
                    TX.Text = System.Text.RegularExpressions.Regex.Replace(TX.Text, strCheck, [String].Empty)
                    ' This steps back by the number of rejected characters before the caret.
                    TX.SelectionStart = curPos - removed    ' возвращаем курсор на место


                    ' X and Y are half the form's width and height, rounded. They are passed with
                    ' the warning text and 3000 to Tt.Show.
                    Dim Y As Integer = Math.Round(Me.Height / 2)
                    Dim X As Integer = Math.Round(Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, X, Y, 3000)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same filter as CellEditing, but for DataGridView14. It is attached by EditStart1.
    ''' </summary>
    Public Sub CellEditing1(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The column check is needed because the reused editing control keeps this handler
            ' across columns.
            If DataGridView14.CurrentCell.ColumnIndex = 1 Then
                Dim TX As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim strCheck As String = "[^0-9,-]"

                ' Если введено что не то, то:
                If System.Text.RegularExpressions.Regex.IsMatch(TX.Text, strCheck) Then
                    Dim curPos As Integer = TX.SelectionStart
                    ' Counting only before the caret keeps the cursor beside the character typed
                    ' last once the text shrinks.
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(TX.Text.Substring(0, curPos), strCheck).Count
                    ' Reassigning Text re-enters this handler once. The nested call sees clean
                    ' text and does nothing.
                    TX.Text = System.Text.RegularExpressions.Regex.Replace(TX.Text, strCheck, [String].Empty)
                    TX.SelectionStart = curPos - removed    ' возвращаем курсор на место


                    ' The warning is centred on the form, just as in CellEditing.
                    Dim Y As Integer = Math.Round(Me.Height / 2)
                    Dim X As Integer = Math.Round(Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, X, Y, 3000)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class

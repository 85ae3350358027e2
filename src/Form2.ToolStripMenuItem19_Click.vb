' Handles a menu click that adds one more wire row to DataGridView8, with a parallel row in
' DataGridView17, and updates the form to match. For a standard project, it first checks the
' reference tables in Первоначальная_База to see whether any support carries that many circuits.
' It then rewrites the maximum tension stored in each MASPROVOD entry and refills the support and
' support-type lists. Next, it redistributes wire numbers over the anchor tables DataGridView50
' and DataGridView51. Finally, it clears earlier check results and refreshes the estimate; each
' stage sits in its own empty Try/Catch, so a failure in one stage does not stop the later stages.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        Try
            ' An empty project selection skips the limit check, the row add and the list refill,
            ' but the anchor and reset stages below still run.
            If ComboBox11.Text <> "" Then

                If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then

                Else

                    Try
                        'Ограничение на кол-во цепей для типового проекта
                        Dim MaxC As Integer = 0

                        ' MaxC ends as the largest circuit count (column 3) among reference
                        ' supports whose column 11 names the selected project.
                        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox11.Text Then

                                If CInt(Первоначальная_База.DataGridView3.Item(3, i).Value) > MaxC Then
                                    MaxC = Первоначальная_База.DataGridView3.Item(3, i).Value
                                End If
                            End If
                        Next

                        ' The new row is not added yet, hence the +1; with MaxC = 2 and two rows
                        ' present, 3 > 2 blocks the add. If the scan throws, the empty Catch lets
                        ' the add go ahead unchecked.
                        If DataGridView8.Rows.Count + 1 > MaxC Then
                            MsgBox("В данном типовом проекте нет опор с таким количеством цепей!!!", vbInformation + vbSystemModal, "Сообщение")
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try
                End If

                ' The new row is based on row 0, so at least one row must already exist.
                DataGridView8.Rows.AddCopy(0)
                DataGridView17.Rows.Add()

                ' The header shows the wire count, e.g. "(3 шт.)" after the third add.
                DataGridView8.Columns(0).HeaderText = "Провод TELREVAN (" & DataGridView8.Rows.Count & " шт.)"

                Try
                    'Кол-во цепей
                    DataGridView8.Item(3, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                Catch ex As Exception

                End Try

                'Изменяем Максимальное Тяжение провода
                Try
                    ' This only acts when row 10 of DataGridView9 holds the tension label, which
                    ' guards against a different grid layout.
                    If DataGridView9.Item(0, 10).Value = "Максимальное тяжение провода, Н" Then

                        Dim MaxY As String = ""
                        For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                            If Первоначальная_База.DataGridView1.Item(1, i).Value = ComboBox11.SelectedItem Then

                                ' Column 4 of the project row holds "^"-separated "count*tension"
                                ' pairs.
                                If Первоначальная_База.DataGridView1.Item(4, i).Value = "" Then
                                Else

                                    Try
                                        ' With "1*5000^2*8000" and two rows, the pair "2*8000"
                                        ' matches and MaxY becomes "8000"; with three rows nothing
                                        ' matches and MaxY stays empty.
                                        Dim stroka() As String = Первоначальная_База.DataGridView1.Item(4, i).Value.ToString.Split("^")
                                        For y = 0 To stroka.Length - 1
                                            Dim stroka2() As String = stroka(y).Split("*")

                                            If CStr(DataGridView8.RowCount) = stroka2(0) Then
                                                MaxY = stroka2(1)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try

                                End If
                                ' The search stops at the first row of the matching project,
                                ' whether or not a pair was found.
                                Exit For
                            End If
                        Next

                        If MaxY <> "" Then

                            ' This runs up to RowCount-2, so the entry for the new row is left as
                            ' is; MASPROVOD index i belongs to DataGridView8 row i.
                            For i = 0 To DataGridView8.RowCount - 2
                                Try
                                    Dim st() As String = MASPROVOD(i).Split("^")
                                    ' The entry is rebuilt from 16 "^" fields with field 10
                                    ' replaced by MaxY; an entry with fewer fields throws and is
                                    ' skipped by the Catch.
                                    MASPROVOD(i) = st(0) & "^" & st(1) & "^" & st(2) & "^" & st(3) & "^" & st(4) & "^" & st(5) & "^" & st(6) & "^" & st(7) & "^" & st(8) & "^" & st(9) & "^" & MaxY & "^" & st(11) & "^" & st(12) & "^" & st(13) & "^" & st(14) & "^" & st(15)
                                Catch ex As Exception

                                End Try
                            Next

                            DataGridView9.Item(1, 10).Value = MaxY
                        End If

                    End If
                Catch ex As Exception

                End Try

                If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then

                Else

                    Try
                        ComboBox30.Items.Clear()
                        ComboBox31.Items.Clear()
                    Catch ex As Exception

                    End Try

                    Try
                        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox11.Text Then

                                ' Only supports built for exactly the new circuit count are
                                ' offered.
                                If Первоначальная_База.DataGridView3.Item(3, i).Value = CStr(DataGridView8.Rows.Count) Then

                                    ComboBox30.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)
                                    ComboBox31.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)

                                    ' Setting the index on every match keeps the first added
                                    ' support selected.
                                    ComboBox30.SelectedIndex = 0
                                    ComboBox31.SelectedIndex = 0

                                End If
                            End If
                        Next

                        Try
                            'Тип опоры
                            ComboBox21.Items.Clear()
                            ComboBox22.Items.Clear()

                            TextBox20.Text = ""
                            TextBox28.Text = ""

                            For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1

                                ' ComboBox30.Text is now the first support just listed, so its
                                ' type data is loaded.
                                If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox30.Text Then

                                    ' Column 4 lists types as "a*b" items and column 6 a matching
                                    ' "^" list of values; only the first value of column 6 is
                                    ' used.
                                    Dim stroka1() As String = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString.Split("^")
                                    Dim stroka2() As String = Первоначальная_База.DataGridView3.Item(6, i).Value.ToString.Split("^")

                                    For ii As Integer = 0 To stroka1.Length - 1

                                        ComboBox21.Items.Add(stroka1(ii).Replace("*", " "))
                                        ComboBox22.Items.Add(stroka1(ii).Replace("*", " "))

                                        If ii = 0 Then
                                            ' The string is converted implicitly and scaled down,
                                            ' e.g. "12500" becomes 12.5.
                                            TextBox20.Text = stroka2(ii) / 1000
                                            TextBox28.Text = stroka2(ii) / 1000
                                        End If
                                    Next

                                    ComboBox21.SelectedIndex = 0
                                    ComboBox22.SelectedIndex = 0

                                    Exit For
                                End If
                            Next

                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try

                End If

            End If

        Catch ex As Exception

        End Try

        Try
            ' MassAn collects the indices of wires already placed, as "|i|" tokens such as
            ' "|2||0|".
            Dim MassAn As String = ""

            Dim i As Integer

            'Обнуляем анкерные связи
            For i = 0 To DataGridView50.RowCount - 1
                DataGridView50.Item(3, i).Value = ""
            Next

            'Обнуляем анкерные связи
            For i = 0 To DataGridView51.RowCount - 1
                DataGridView51.Item(0, i).Value = ""
            Next

            ' Each pass places one wire, working through the unplaced wires in order.
            For ii As Integer = 0 To DataGridView8.RowCount - 1
                Dim RefNN As String = ""
                Dim MaxNN As Double = 0


                If MASPROVOD(ii) <> "" And MASPROVOD(ii) <> Nothing Then

                    Dim STROKA() As String = MASPROVOD(ii).Split("^")

                    ' When field 14 is not "1", the pass takes the unplaced wire with the largest
                    ' field 0. With field 0 values 3, 7 and 5, the wires are placed in the order
                    ' 1, 2, 0.
                    If STROKA(14) <> "1" Then
                        For i = 0 To DataGridView8.RowCount - 1
                            If MASPROVOD(i) <> "" And MASPROVOD(i) <> Nothing Then
                                Dim NUNU() As String = MASPROVOD(i).Split("^")
                                ' ">=" lets a later index win a tie. STROKA switches to the chosen
                                ' wire's fields.
                                If NUNU(0) >= MaxNN And (MassAn.Contains("|" & i & "|") = False Or MassAn = "") And NUNU(14) <> "1" Then
                                    MaxNN = NUNU(0)
                                    RefNN = i
                                    STROKA = NUNU
                                End If
                            End If
                        Next

                        ' The chosen index is recorded so that later passes skip it.
                        MassAn = MassAn & "|" & RefNN & "|"
                    Else
                        RefNN = ii
                    End If

                    ' MinP, MinNomP and MaxNomP start as sentinels; the checks at the end test
                    ' MaxNomP against 10000 and MinNomP against -1 to tell whether a row was
                    ' found.
                    Dim MinP As Double = 1000000
                    Dim MinNomP As Integer = -1

                    Dim MaxNomP As Integer = 10000

                    If STROKA(14) = "1" Then

                        'Добавляем нетиповой проект
                        If DataGridView50.RowCount = 3 And DataGridView51.RowCount = 3 Then
                            ' When both tables have exactly three rows, the wire numbers are
                            ' fixed: 1 for every DataGridView50 row and 2 for every DataGridView51
                            ' row.
                            For i = 0 To DataGridView50.RowCount - 1
                                DataGridView50.Item(3, i).Value = "1"
                            Next

                            For i = 0 To DataGridView51.RowCount - 1
                                DataGridView51.Item(0, i).Value = "2"
                            Next

                        Else

                            ' Otherwise this wire's number goes to every row whose key (column 0
                            ' here, column 1 below) equals field 15.
                            For i = 0 To DataGridView50.RowCount - 1
                                If STROKA(15) = DataGridView50.Item(0, i).Value Then
                                    DataGridView50.Item(3, i).Value = CStr(RefNN + 1)
                                End If
                            Next

                            For i = 0 To DataGridView51.RowCount - 1
                                If STROKA(15) = DataGridView51.Item(1, i).Value Then
                                    DataGridView51.Item(0, i).Value = CStr(RefNN + 1)
                                End If
                            Next

                        End If
                    Else
                        'Распределяем провода по типовым проектам
                        For i = 0 To DataGridView50.RowCount - 1
                            ' Blank values are skipped before CDbl. The free DataGridView50 row
                            ' with the smallest column 1 value and a matching key wins.
                            If DataGridView50.Item(1, i).Value <> "" Then
                                If CDbl(DataGridView50.Item(1, i).Value) < MinP And DataGridView50.Item(3, i).Value = "" And STROKA(15) = DataGridView50.Item(0, i).Value Then
                                    MinP = DataGridView50.Item(1, i).Value
                                    MinNomP = i
                                End If
                            End If
                        Next

                        ' MinP carries over from the loop above, so a DataGridView51 row wins only
                        ' with a strictly smaller value. If the values are 3 in DataGridView50 and
                        ' 4 in DataGridView51, DataGridView50 keeps the wire; with 2 in
                        ' DataGridView51, DataGridView51 takes it.
                        For i = 0 To DataGridView51.RowCount - 1
                            If DataGridView51.Item(2, i).Value <> "" Then
                                If CDbl(DataGridView51.Item(2, i).Value) < MinP And DataGridView51.Item(0, i).Value = "" And STROKA(15) = DataGridView51.Item(1, i).Value Then
                                    MinP = DataGridView51.Item(2, i).Value
                                    MaxNomP = i
                                End If
                            End If
                        Next

                        ' A DataGridView51 match takes precedence; if neither table had a
                        ' candidate, the wire stays unassigned.
                        If MaxNomP <> 10000 Then
                            DataGridView51.Item(0, MaxNomP).Value = CStr(RefNN + 1)
                        ElseIf MinNomP <> -1 Then
                            DataGridView50.Item(3, MinNomP).Value = CStr(RefNN + 1)
                        End If

                    End If

                End If
            Next

            ' The assignment is all-or-nothing: if any row in either table is still empty, pp is
            ' set.
            Dim pp As Integer = 0
            For i = 0 To DataGridView50.RowCount - 1
                If DataGridView50.Item(3, i).Value = "" Then
                    pp = 1
                    Exit For
                End If
            Next

            For i = 0 To DataGridView51.RowCount - 1
                If DataGridView51.Item(0, i).Value = "" Then
                    pp = 1
                    Exit For
                End If
            Next

            ' A partial assignment is cleared entirely rather than left half done.
            If pp = 1 Then
                For i = 0 To DataGridView50.RowCount - 1
                    DataGridView50.Item(3, i).Value = ""
                Next

                For i = 0 To DataGridView51.RowCount - 1
                    DataGridView51.Item(0, i).Value = ""
                Next
            End If
        Catch ex As Exception

        End Try

        Try
            'Возврат к проверке условий.
            REZKOF = 0
            ' Changing the wire set invalidates the last check, so the toolbar items tied to its
            ' result are hidden.
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False

            Try
                'Присваиваем начальные параметры полям проверки
                Label52.Text = " = "
                Label54.Text = " = "

                Label64.Text = " = "
                Label65.Text = " = "

                Label61.Text = " = "
                Label62.Text = " = "

                Label67.Text = " = "
                Label66.Text = " = "

                ' The status label goes back to its neutral prompt, asking for the check to be run
                ' again.
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception

            End Try

            Try
                ' The check indicator images are hidden until the next check.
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


            ' The estimate refresh runs last so it sees the new row, the tension values and the
            ' anchor links.
            Try
                'Обновление сметы
                Obnovlenie()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

End Class

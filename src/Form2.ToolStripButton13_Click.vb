' Builds the combined specification in DataGridView5 when ToolStripButton13 is clicked, drawing on
' DataGridView2, DataGridView3 and DataGridView10K of this form and on reference grids of the
' Первоначальная_База form. It first clears the output, checks that some input exists and asks for
' confirmation; on Yes it writes section 1 (cable lengths per DataGridView3 row) straight into
' DataGridView5. Items from DataGridView2 and DataGridView10K are then gathered into ten local
' string arrays with paired counters, partly inline and partly through PZapolnenie1 and
' KZapolnenie1, and PVIVOD1 receives the next section number together with all of them. Finally
' the numeric text in columns 5 and 6 loses its trailing zeros and column 11's visibility is set.
' Each stage sits in its own Try with an empty Catch, so a failing stage is dropped silently and
' later stages still run.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb

Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Besides DataGridView5, the handler sets PVidSPEC and Информация1.proect. It also reads the
    ''' form-level strings PRAZDEL, PRAZDELgot and PSORT2, which control section lookup and merging
    ''' below.
    ''' </summary>
    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        ' Section number used in cable item numbers (a & "." & iz, e.g. "1.3"). It rises to 2 once
        ' the cable block finishes and is then passed to PVIVOD1; if that block throws before its
        ' last line, it stays 1.
        Dim a As Integer = 1

        ' Resets the output before any check. Both result grids are hidden and emptied, so even a
        ' cancelled or rejected run leaves them blank. Failures here are ignored.
        Try
            PVidSPEC = 1
            DataGridView5.Visible = False
            DataGridView500.Visible = False
            DataGridView5.Rows.Clear()
            DataGridView500.Rows.Clear()
            ' Clearing CurrentCell moves the grids off their current cell, so an edit in progress
            ' is ended before the values are read below.
            DataGridView2.CurrentCell = Nothing
            DataGridView10K.CurrentCell = Nothing
        Catch ex As Exception

        End Try

        ' With neither input grid holding rows there is nothing to build, so the user gets a
        ' critical error box and the handler stops.
        If DataGridView2.RowCount = 0 And DataGridView10K.RowCount = 0 Then
            MsgBox("Не заполнены исходные данные для КВЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Try
            ' When DataGridView2 is empty, DataGridView10K alone must justify a run: at least one
            ' of its rows needs a column 4 value that is neither empty nor "0". An exception
            ' inside this check is swallowed and the run goes on.
            If DataGridView2.RowCount = 0 Then
                Try
                    Dim h As Integer = 0
                    For i As Integer = 0 To DataGridView10K.Rows.Count - 1
                        If DataGridView10K(4, i).Value <> "" And DataGridView10K(4, i).Value <> "0" Then
                            h = 1
                        End If
                    Next
                    ' h stays 0 only if every DataGridView10K row had an empty or "0" column 4.
                    If h = 0 Then
                        MsgBox("Не заполнены исходные данные для КВЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            End If
        Catch

        End Try



        Dim message As String
        Dim style As MsgBoxStyle
        Dim title As String
        Dim response As MsgBoxResult
        ' Confirmation step. The grids were already cleared above, so answering No leaves them
        ' empty.
        message = "Вы уверены, что хотите сформировать общую спецификацию?"  ' Define message.
        ' Define buttons. 
        style = MsgBoxStyle.YesNoCancel
        title = "Сообщение"    ' Define title.
        ' Display message.
        response = MsgBox(message, style + 32 + TopMostMsg, title)
        ' The style adds 32 (the question icon) and TopMostMsg to Yes/No/Cancel. Any answer but
        ' Yes ends the handler; Abort and Ignore cannot come from this button set but are covered
        ' as well.
        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
            Exit Sub
        End If
        ' DataGridView5 is shown before it is filled; DataGridView500 stays hidden and empty.
        DataGridView5.Visible = True

        ' Section 1 block. A failure that escapes the inner Try blocks skips the rest of the
        ' block, including the increment of a.
        Try
            Dim iz As Integer = 1
            Try
                ' Header row: number "1" in column 0 and the section title in column 1,
                ' highlighted yellow and centred. Columns 8 and 11 get DBNull. Column 2 is left
                ' empty, and this row gives the lookup loop below at least one row to scan.
                DataGridView5.Rows.Add()
                DataGridView5(0, DataGridView5.Rows.Count - 1).Value = "1"
                DataGridView5(1, DataGridView5.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                DataGridView5(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView5(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView5(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
            Catch ex As Exception

            End Try

            ' q1 is the row index of the selected project in Первоначальная_База.DataGridView1,
            ' matched on column 1 against ComboBox100.Text. It picks which "^"-separated flag of a
            ' cable's column 10 is read below. With no match it stays 0, so the first flag is used
            ' and Информация1.proect is left unchanged.
            Dim q1 As Integer = 0

            Try
                For j As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                    If Первоначальная_База.DataGridView1(1, j).Value.ToString() = ComboBox100.Text Then
                        q1 = j
                        Информация1.proect = ComboBox100.Text
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try


            ' Each DataGridView3 row names a cable in column 0. The name is looked up in
            ' Первоначальная_База.DataGridView5, where a cable's name is column 1 and column 2
            ' joined by a space, e.g. "A" and "B" give "A B".
            For i As Integer = 0 To DataGridView3.Rows.Count - 1
                Try
                    For j As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                        ' Column 10 holds per-project flags separated by "^", and h(q1) = "1"
                        ' marks the cable as enabled for the chosen project. The flag is read for
                        ' every base row, so a list with fewer than q1+1 entries throws, and the
                        ' Try around this DataGridView3 row drops the whole row.
                        Dim h() As String = Первоначальная_База.DataGridView5(10, j).Value.ToString().Split("^")
                        If Первоначальная_База.DataGridView5(1, j).Value.ToString() + " " + Первоначальная_База.DataGridView5(2, j).Value.ToString() = DataGridView3(0, i).Value And h(q1) = "1" Then
                            ' Scans existing output rows for one whose column 2 already holds this
                            ' cable name, so repeated DataGridView3 rows add up on one line. The
                            ' loop bound is fixed at entry, so a row appended at the last index
                            ' also ends the scan.
                            For i1 As Integer = 0 To DataGridView5.Rows.Count - 1
                                If DataGridView5(2, i1).Value = DataGridView3(0, i).Value Then
                                    Try
                                        ' Length in column 5 is TextBox101 increased by the
                                        ' percentage in TextBox106 and rounded to a whole number
                                        ' by Format "0". When ComboBox37 is visible, its value
                                        ' multiplies the length. Otherwise, base column 21 = "1"
                                        ' with a non-empty column 12 triples it. Example: 250 and
                                        ' 2 % give 255, tripled 765, or 510 with ComboBox37 = 2.
                                        ' Here the result is added to the existing total.
                                        If ComboBox37.Visible = True Then
                                            DataGridView5(5, i1).Value = Format(CDbl(DataGridView5(5, i1).Value) + CDbl(TextBox101.Text) * CDbl(ComboBox37.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                        Else
                                            If Первоначальная_База.DataGridView5(21, j).Value.ToString() = "1" And Первоначальная_База.DataGridView5(12, j).Value.ToString() <> "" Then
                                                DataGridView5(5, i1).Value = Format(CDbl(DataGridView5(5, i1).Value) + 3 * CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                            Else
                                                DataGridView5(5, i1).Value = Format(CDbl(DataGridView5(5, i1).Value) + CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                            End If
                                        End If

                                    Catch ex As Exception

                                    End Try
                                    ' Once the running total is updated the scan stops, so one
                                    ' output row holds each cable.
                                    Exit For
                                Else
                                    ' No output row matched by the time the last one is reached,
                                    ' so a new row is appended. It gets the item number, base
                                    ' columns 5, 7 and 16 (into 1, 3 and 7), the cable name and
                                    ' unit "м".
                                    If i1 = DataGridView5.Rows.Count - 1 Then
                                        DataGridView5.Rows.Add()
                                        DataGridView5(0, DataGridView5.Rows.Count - 1).Value = a & "." & iz

                                        DataGridView5(1, DataGridView5.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(5, j).Value.ToString()
                                        DataGridView5(2, DataGridView5.Rows.Count - 1).Value = DataGridView3(0, i).Value
                                        DataGridView5(3, DataGridView5.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, j).Value.ToString()
                                        DataGridView5(4, DataGridView5.Rows.Count - 1).Value = "м"
                                        Try
                                            If ComboBox37.Visible = True Then
                                                ' The new row's length uses the same three cases as
                                                ' the update above, without a previous total.
                                                DataGridView5(5, DataGridView5.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * CDbl(ComboBox37.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                            Else
                                                If Первоначальная_База.DataGridView5(21, j).Value.ToString() = "1" And Первоначальная_База.DataGridView5(12, j).Value.ToString() <> "" Then
                                                    DataGridView5(5, DataGridView5.Rows.Count - 1).Value = Format(3 * CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                                Else
                                                    DataGridView5(5, DataGridView5.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                                End If
                                            End If

                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' Column 6 is base column 4 divided by 1000 with three
                                            ' decimals, e.g. 1250 gives "1.250", which the
                                            ' trailing-zero pass at the end trims to "1.25". A
                                            ' non-numeric value leaves the cell empty.
                                            DataGridView5(6, DataGridView5.Rows.Count - 1).Value = Format(CDbl(Первоначальная_База.DataGridView5(4, j).Value.ToString()) / 1000, "0.000")
                                        Catch ex As Exception

                                        End Try

                                        DataGridView5(7, DataGridView5.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(16, j).Value.ToString()
                                        DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                        ' iz counts items inside section 1 and grows only when a
                                        ' row is appended, so item numbers stay consecutive.
                                        iz = iz + 1
                                    End If
                                End If
                            Next

                            ' The first enabled base match ends the base scan for this
                            ' DataGridView3 row.
                            Exit For
                        Else
                            ' Fallback when the scan reaches the last base row without an enabled
                            ' match and that last row carries a different name. A bare row with
                            ' the name, unit and plain length (no ComboBox37 factor, no tripling)
                            ' is appended without checking existing output rows. An empty base
                            ' grid adds nothing.
                            If j = Первоначальная_База.DataGridView5.Rows.Count - 1 And Первоначальная_База.DataGridView5(1, j).Value.ToString() + " " + Первоначальная_База.DataGridView5(2, j).Value.ToString() <> DataGridView3(0, i).Value Then
                                DataGridView5.Rows.Add()
                                DataGridView5(0, DataGridView5.Rows.Count - 1).Value = a & "." & iz

                                DataGridView5(2, DataGridView5.Rows.Count - 1).Value = DataGridView3(0, i).Value

                                DataGridView5(4, DataGridView5.Rows.Count - 1).Value = "м"
                                Try
                                    DataGridView5(5, DataGridView5.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                Catch ex As Exception

                                End Try
                                DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                iz = iz + 1
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try

            Next
            ' Reached only if the section-1 block finished; the next section number goes to
            ' PVIVOD1.
            a = a + 1
        Catch ex As Exception

        End Try


        ' Ten buckets of 1001 × 12 strings, each with its fill counter. a1, a2, v1 and v2 are
        ' filled inline below for the base categories "Железобетонные элементы", "Деревянные
        ' изделия", "Металлические конструкции" and "Материалы"; the others are only passed on.
        ' Inline entries use column 1 as merge key, 3 as unit, 4 as quantity and 10 as section,
        ' plus columns 0, 2, 5 and 6. A 1002nd entry goes past index 1000, throws and ends the
        ' enclosing Try.
        Dim a1(1000, 11) As String
        Dim r1 As Integer = 0

        Dim e1(1000, 11) As String
        Dim u1 As Integer = 0

        Dim v1(1000, 11) As String
        Dim t1 As Integer = 0

        Dim a2(1000, 11) As String
        Dim r2 As Integer = 0

        Dim e2(1000, 11) As String
        Dim u2 As Integer = 0

        Dim v2(1000, 11) As String
        Dim t2 As Integer = 0

        ' y1 to y4 and e11 to e14 are not written in this method; they only travel to
        ' PZapolnenie1, KZapolnenie1 and PVIVOD1.
        Dim y1(1000, 11) As String
        Dim e11 As Integer = 0

        Dim y2(1000, 11) As String
        Dim e12 As Integer = 0

        Dim y3(1000, 11) As String
        Dim e13 As Integer = 0

        Dim y4(1000, 11) As String
        Dim e14 As Integer = 0

        ' First pass over DataGridView2. Column 2 is the row's count, column 5 a "*"-separated
        ' list of items with quantities, and column 7 their section tags.
        Try
            For i As Integer = 0 To DataGridView2.Rows.Count - 1


                ' Rows with an empty or "0" count add nothing.
                If DataGridView2(2, i).Value <> "0" And DataGridView2(2, i).Value <> "" Then
                    Try
                        Dim str As String
                        Dim str0 As String
                        str = DataGridView2(5, i).Value
                        ' The first "*" becomes a space so the first two fields form one key. The
                        ' text then splits into triples of key, quantity and an unused third
                        ' field. Example: "P*10*2*S*K*4*T" becomes "P 10*2*S*K*4*T" and splits as
                        ' ["P 10","2","S","K","4","T"], giving key "P 10" with 2 and key "K" with
                        ' 4. A value with no "*" makes Substring throw, and the Try skips the row.
                        str0 = str.Substring(0, str.IndexOf("*")) + " " + str.Substring(str.IndexOf("*") + 1, str.Length - str.IndexOf("*") - 1)
                        Dim StArr() As String = str0.Split(New Char() {"*"c})
                        ' Length / 3 is a Double that is rounded on assignment to Integer. So 6
                        ' fields give 2 triples and 8 fields give 3 (2.67 rounds up), the third
                        ' reading indexes 6 and 7.
                        Dim C As Integer = StArr.Length / 3

                        Dim simv() As String = DataGridView2(7, i).Value.ToString().Split(New Char() {"*"c})

                        ' Triple 0 is matched directly against the base item list here. Later
                        ' triples, from i1 = 1, are handed to PZapolnenie1 by key.
                        For i1 As Integer = 0 To C - 1
                            If i1 = 0 Then
                                Try
                                    For j As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                        ' The base key is column 1 joined with column 11 by a
                                        ' space, the same form produced for triple 0 above.
                                        If Первоначальная_База.DataGridView4(1, j).Value + " " + Первоначальная_База.DataGridView4(11, j).Value = StArr(i1 * 3 + 0) Then

                                            Dim simv0 As String = ""
                                            ' Section tags are used only when their count equals
                                            ' the triple count. A tag is translated through
                                            ' PRAZDEL and PRAZDELgot, two "^"-separated lists read
                                            ' as parallel arrays (the entry at the same index). An
                                            ' unlisted tag or a count mismatch leaves simv0 empty.
                                            If simv.Length = C Then
                                                Dim prz() As String = PRAZDEL.Split("^")
                                                Dim przg() As String = PRAZDELgot.Split("^")
                                                For i2 As Integer = 0 To prz.Length - 1
                                                    If simv(i1) = prz(i2) Then
                                                        simv0 = przg(i2)
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                            ' Each category is tested separately, so a base row
                                            ' whose column 10 names none of the four contributes
                                            ' nothing here.
                                            If Первоначальная_База.DataGridView4(10, j).Value = "Железобетонные элементы" Then

                                                ' First entry of the bucket. It stores base columns
                                                ' 2, 1 and 11, unit "шт.", the quantity, column 12
                                                ' and the section.
                                                If r1 = 0 Then

                                                    a1(r1, 0) = Первоначальная_База.DataGridView4(2, j).Value
                                                    a1(r1, 1) = Первоначальная_База.DataGridView4(1, j).Value
                                                    a1(r1, 2) = Первоначальная_База.DataGridView4(11, j).Value
                                                    a1(r1, 3) = "шт."
                                                    ' Quantity is the triple quantity times the row
                                                    ' count, e.g. 2 × 5 = 10, stored as text.
                                                    a1(r1, 4) = CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                    ' Base column 5 is scaled by 1000. 0.0125 is stored
                                                    ' as "12.500". An empty mass gives "0".
                                                    If Первоначальная_База.DataGridView4(5, j).Value = "" Or Первоначальная_База.DataGridView4(5, j).Value = Nothing Then
                                                        a1(r1, 5) = "0"
                                                    Else
                                                        a1(r1, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, j).Value) * 1000, "0.000")
                                                    End If
                                                    a1(r1, 6) = Первоначальная_База.DataGridView4(12, j).Value
                                                    a1(r1, 10) = simv0

                                                    r1 = r1 + 1
                                                Else
                                                    ' Merge step: a later item with the same key adds to
                                                    ' the stored quantity, e.g. 10 + 2 × 3 = 16. The
                                                    ' bound r1 - 1 is fixed at loop entry, so an entry
                                                    ' appended inside the loop is not revisited.
                                                    For i1R As Integer = 0 To r1 - 1


                                                        ' PSORT2 = "0" merges by base column 1 alone, so the
                                                        ' same item under different sections collapses into
                                                        ' one line. Any other value also requires the same
                                                        ' section.
                                                        If PSORT2 = "0" Then
                                                            If a1(i1R, 1) = Первоначальная_База.DataGridView4(1, j).Value Then
                                                                a1(i1R, 4) = CDbl(a1(i1R, 4)) + CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If a1(i1R, 1) = Первоначальная_База.DataGridView4(1, j).Value And a1(i1R, 10) = simv0 Then
                                                                a1(i1R, 4) = CDbl(a1(i1R, 4)) + CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        End If

                                                        ' Holds at the last stored entry when nothing
                                                        ' merged, in either mode, and appends a new entry at
                                                        ' index r1.
                                                        If (i1R = r1 - 1 And (a1(i1R, 1) <> Первоначальная_База.DataGridView4(1, j).Value Or a1(i1R, 10) <> simv0)) Then
                                                            a1(r1, 0) = Первоначальная_База.DataGridView4(2, j).Value
                                                            a1(r1, 1) = Первоначальная_База.DataGridView4(1, j).Value
                                                            a1(r1, 2) = Первоначальная_База.DataGridView4(11, j).Value
                                                            a1(r1, 3) = "шт."
                                                            a1(r1, 4) = CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                            If Первоначальная_База.DataGridView4(5, j).Value = "" Or Первоначальная_База.DataGridView4(5, j).Value = Nothing Then
                                                                a1(r1, 5) = "0"
                                                            Else
                                                                a1(r1, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, j).Value) * 1000, "0.000")
                                                            End If
                                                            a1(r1, 6) = Первоначальная_База.DataGridView4(12, j).Value
                                                            a1(r1, 10) = simv0
                                                            r1 = r1 + 1
                                                        End If
                                                    Next
                                                End If

                                            End If

                                            ' Same first-entry, merge and append steps for wooden
                                            ' items, in a2 with counter r2.
                                            If Первоначальная_База.DataGridView4(10, j).Value = "Деревянные изделия" Then
                                                If r2 = 0 Then

                                                    a2(r2, 0) = Первоначальная_База.DataGridView4(2, j).Value
                                                    a2(r2, 1) = Первоначальная_База.DataGridView4(1, j).Value
                                                    a2(r2, 2) = Первоначальная_База.DataGridView4(11, j).Value
                                                    a2(r2, 3) = "шт."
                                                    a2(r2, 4) = CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                    If Первоначальная_База.DataGridView4(5, j).Value = "" Or Первоначальная_База.DataGridView4(5, j).Value = Nothing Then
                                                        a2(r2, 5) = "0"
                                                    Else
                                                        a2(r2, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, j).Value) * 1000, "0.000")
                                                    End If

                                                    a2(r2, 6) = Первоначальная_База.DataGridView4(12, j).Value

                                                    a2(r2, 10) = simv0

                                                    r2 = r2 + 1


                                                Else
                                                    For i1R As Integer = 0 To r2 - 1
                                                        If PSORT2 = "0" Then
                                                            If a2(i1R, 1) = Первоначальная_База.DataGridView4(1, j).Value Then
                                                                a2(i1R, 4) = CDbl(a2(i1R, 4)) + CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If a2(i1R, 1) = Первоначальная_База.DataGridView4(1, j).Value And a2(i1R, 10) = simv0 Then
                                                                a2(i1R, 4) = CDbl(a2(i1R, 4)) + CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        End If
                                                        If (i1R = r2 - 1 And (a2(i1R, 1) <> Первоначальная_База.DataGridView4(1, j).Value Or a2(i1R, 10) <> simv0)) Then
                                                            a2(r2, 0) = Первоначальная_База.DataGridView4(2, j).Value
                                                            a2(r2, 1) = Первоначальная_База.DataGridView4(1, j).Value
                                                            a2(r2, 2) = Первоначальная_База.DataGridView4(11, j).Value
                                                            a2(r2, 3) = "шт."
                                                            a2(r2, 4) = CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                            If Первоначальная_База.DataGridView4(5, j).Value = "" Or Первоначальная_База.DataGridView4(5, j).Value = Nothing Then
                                                                a2(r2, 5) = "0"
                                                            Else
                                                                a2(r2, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, j).Value) * 1000, "0.000")
                                                            End If

                                                            a2(r2, 6) = Первоначальная_База.DataGridView4(12, j).Value
                                                            a2(r2, 10) = simv0
                                                            r2 = r2 + 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' Same steps for metal constructions, in v1 with
                                            ' counter t1.
                                            If Первоначальная_База.DataGridView4(10, j).Value = "Металлические конструкции" Then

                                                If t1 = 0 Then

                                                    v1(t1, 0) = Первоначальная_База.DataGridView4(2, j).Value
                                                    v1(t1, 1) = Первоначальная_База.DataGridView4(1, j).Value
                                                    v1(t1, 2) = Первоначальная_База.DataGridView4(11, j).Value
                                                    v1(t1, 3) = "шт."
                                                    v1(t1, 4) = CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                    If Первоначальная_База.DataGridView4(5, j).Value = "" Or Первоначальная_База.DataGridView4(5, j).Value = Nothing Then
                                                        v1(t1, 5) = "0"
                                                    Else
                                                        v1(t1, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, j).Value) * 1000, "0.000")
                                                    End If

                                                    v1(t1, 6) = Первоначальная_База.DataGridView4(12, j).Value
                                                    v1(t1, 10) = simv0

                                                    t1 = t1 + 1

                                                Else
                                                    For i1R As Integer = 0 To t1 - 1
                                                        If PSORT2 = "0" Then
                                                            If v1(i1R, 1) = Первоначальная_База.DataGridView4(1, j).Value Then
                                                                v1(i1R, 4) = CDbl(v1(i1R, 4)) + CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If v1(i1R, 1) = Первоначальная_База.DataGridView4(1, j).Value And v1(i1R, 10) = simv0 Then
                                                                v1(i1R, 4) = CDbl(v1(i1R, 4)) + CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        End If
                                                        If (i1R = t1 - 1) And (v1(i1R, 1) <> Первоначальная_База.DataGridView4(1, j).Value Or v1(i1R, 10) <> simv0) Then

                                                            v1(t1, 0) = Первоначальная_База.DataGridView4(2, j).Value
                                                            v1(t1, 1) = Первоначальная_База.DataGridView4(1, j).Value
                                                            v1(t1, 2) = Первоначальная_База.DataGridView4(11, j).Value
                                                            v1(t1, 3) = "шт."
                                                            v1(t1, 4) = CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                            If Первоначальная_База.DataGridView4(5, j).Value = "" Or Первоначальная_База.DataGridView4(5, j).Value = Nothing Then
                                                                v1(t1, 5) = "0"
                                                            Else
                                                                v1(t1, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, j).Value) * 1000, "0.000")
                                                            End If

                                                            v1(t1, 6) = Первоначальная_База.DataGridView4(12, j).Value
                                                            v1(t1, 10) = simv0
                                                            t1 = t1 + 1
                                                        End If
                                                    Next
                                                End If


                                            End If

                                            ' Same steps for materials, in v2 with counter t2.
                                            If Первоначальная_База.DataGridView4(10, j).Value = "Материалы" Then

                                                If t2 = 0 Then

                                                    v2(t2, 0) = Первоначальная_База.DataGridView4(2, j).Value
                                                    v2(t2, 1) = Первоначальная_База.DataGridView4(1, j).Value
                                                    v2(t2, 2) = Первоначальная_База.DataGridView4(11, j).Value
                                                    v2(t2, 3) = "шт."
                                                    v2(t2, 4) = CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                    If Первоначальная_База.DataGridView4(5, j).Value = "" Or Первоначальная_База.DataGridView4(5, j).Value = Nothing Then
                                                        v2(t2, 5) = "0"
                                                    Else
                                                        v2(t2, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, j).Value) * 1000, "0.000")
                                                    End If

                                                    v2(t2, 6) = Первоначальная_База.DataGridView4(12, j).Value
                                                    v2(t2, 10) = simv0

                                                    t2 = t2 + 1
                                                Else
                                                    For i1R As Integer = 0 To t2 - 1
                                                        If PSORT2 = "0" Then
                                                            If v2(i1R, 1) = Первоначальная_База.DataGridView4(1, j).Value Then
                                                                v2(i1R, 4) = CDbl(v2(i1R, 4)) + CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If v2(i1R, 1) = Первоначальная_База.DataGridView4(1, j).Value And v2(i1R, 10) = simv0 Then
                                                                v2(i1R, 4) = CDbl(v2(i1R, 4)) + CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        End If
                                                        If (i1R = t2 - 1 And (v2(i1R, 1) <> Первоначальная_База.DataGridView4(1, j).Value Or v2(i1R, 10) <> simv0)) Then
                                                            v2(t2, 0) = Первоначальная_База.DataGridView4(2, j).Value
                                                            v2(t2, 1) = Первоначальная_База.DataGridView4(1, j).Value
                                                            v2(t2, 2) = Первоначальная_База.DataGridView4(11, j).Value
                                                            v2(t2, 3) = "шт."
                                                            v2(t2, 4) = CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                                            If Первоначальная_База.DataGridView4(5, j).Value = "" Or Первоначальная_База.DataGridView4(5, j).Value = Nothing Then
                                                                v2(t2, 5) = "0"
                                                            Else
                                                                v2(t2, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, j).Value) * 1000, "0.000")
                                                            End If

                                                            v2(t2, 6) = Первоначальная_База.DataGridView4(12, j).Value
                                                            v2(t2, 10) = simv0
                                                            t2 = t2 + 1
                                                        End If
                                                    Next
                                                End If

                                            End If

                                            ' Only the first base row with a matching key is used.
                                            Exit For

                                        End If

                                    Next

                                Catch ex As Exception

                                End Try

                            Else

                                ' Triples after the first pass their key, quantity times count (as
                                ' text, e.g. "20") and section to PZapolnenie1, along with all
                                ' buckets and counters.
                                Dim raz As String = StArr(i1 * 3 + 0)
                                Dim kol As String = CDbl(StArr(i1 * 3 + 1)) * CDbl(DataGridView2(2, i).Value)
                                Dim simv0 As String = ""
                                If simv.Length = C Then
                                    Dim prz() As String = PRAZDEL.Split("^")
                                    Dim przg() As String = PRAZDELgot.Split("^")
                                    For i2 As Integer = 0 To prz.Length - 1
                                        If simv(i1) = prz(i2) Then
                                            simv0 = przg(i2)
                                            Exit For
                                        End If
                                    Next
                                Else
                                    ' For these triples, an empty column 7 picks the PRAZDELgot
                                    ' entry paired with "!Раздел отсутствует" in PRAZDEL. A
                                    ' non-empty column 7 with the wrong tag count leaves the
                                    ' section empty.
                                    If DataGridView2(7, i).Value = "" Then
                                        Dim prz() As String = PRAZDEL.Split("^")
                                        Dim przg() As String = PRAZDELgot.Split("^")
                                        For i2 As Integer = 0 To prz.Length - 1
                                            If prz(i2) = "!Раздел отсутствует" Then
                                                simv0 = przg(i2)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If

                                ' A zero product (quantity "0") is not passed on.
                                If kol <> "0" Then

                                    PZapolnenie1(simv0, raz, kol, a1, r1, e1, u1, v1, t1, e2, u2, v2, t2, y1, e11, y2, e12, a2, r2, y3, e13, y4, e14)

                                End If

                            End If
                        Next
                    Catch ex As Exception

                    End Try


                End If

            Next
        Catch ex As Exception

        End Try


        ' Second pass over DataGridView2, column 6. Groups separated by "#" are numbered lines,
        ' each holds "^"-separated cable entries, and each entry is multiplier*cable name followed
        ' by key, quantity and unused triples. Example with count 5: "2*K*X*3*Y" yields key "X",
        ' quantity 3 × 5 × 2 = 30 and section "K - линия №1". A failure outside the inner Try,
        ' such as a missing column 6 value, ends this whole pass.
        Try
            For i As Integer = 0 To DataGridView2.Rows.Count - 1
                If DataGridView2(2, i).Value <> "0" And DataGridView2(2, i).Value <> "" Then
                    Dim StArr As String() = DataGridView2(6, i).Value.Split("#")
                    For j As Integer = 0 To StArr.Length - 1
                        Dim StArr2 As String() = StArr(j).Split("^")
                        For j2 As Integer = 0 To StArr2.Length - 1
                            Dim StArr4 As String() = StArr2(j2).Split("*")
                            ' Entries whose multiplier is empty or "0" are skipped.
                            If StArr4(0) <> "0" And StArr4(0) <> "" Then
                                Try
                                    Dim StArr5 As String = StArr2(j2).Remove(0, StArr2(j2).IndexOf("*") + 1)
                                    Dim StArr6 As String() = StArr5.Split(New Char() {"*"c})


                                    ' The cable name occupies index 0, hence Length - 1 before
                                    ' dividing into triples; the Double result is rounded on
                                    ' assignment.
                                    Dim C As Integer = (StArr6.Length - 1) / 3
                                    For j4 As Integer = 0 To C - 1
                                        Dim raz As String = StArr6(j4 * 3 + 1)
                                        Dim kol As String = CDbl(StArr6(j4 * 3 + 2)) * CDbl(DataGridView2(2, i).Value) * CDbl(StArr4(0))
                                        ' The line number comes from the position of the "#"
                                        ' group, counted from 1. If the built name appears in
                                        ' PRAZDEL, it is replaced by the paired PRAZDELgot entry.
                                        ' Otherwise the built name itself is passed as the
                                        ' section.
                                        Dim cabel As String = StArr4(1) + (" - линия №" + CStr(j + 1))

                                        Dim stPrazd() As String = PRAZDEL.Split("^")
                                        Dim stPrazdgot() As String = PRAZDELgot.Split("^")
                                        For i2 As Integer = 0 To stPrazd.Length - 1
                                            If cabel = stPrazd(i2) Then
                                                cabel = (stPrazdgot(i2))
                                                Exit For
                                            End If
                                        Next

                                        ' Unlike the first pass, a zero quantity is passed on as
                                        ' well.
                                        PZapolnenie1(cabel, raz, kol, a1, r1, e1, u1, v1, t1, e2, u2, v2, t2, y1, e11, y2, e12, a2, r2, y3, e13, y4, e14)
                                    Next

                                Catch ex As Exception

                                End Try
                            End If
                        Next
                    Next
                End If
            Next
        Catch

        End Try


        ' Third pass over DataGridView10K: column 4 is the count, column 5 a "^"-separated list of
        ' "*"-separated item records. Everything runs in one Try, so an exception on any row, such
        ' as a record with too few fields, ends the pass for all remaining rows.
        Try
            For i As Integer = 0 To DataGridView10K.Rows.Count - 1
                If DataGridView10K(4, i).Value <> "0" And DataGridView10K(4, i).Value <> "" Then
                    If DataGridView10K(5, i).Value <> Nothing And DataGridView10K(5, i).Value <> "" Then
                        ' Rows of type "Закрытый переход" use a shorter record: 0 key, 1 enabled
                        ' flag, 2 quantity, 6 section tag, 7 type.
                        If DataGridView10K(1, i).Value = "Закрытый переход" Then
                            Dim prZArr As String() = DataGridView10K(5, i).Value.ToString().Split("^")
                            For j As Integer = 0 To prZArr.Length - 1
                                Dim StArr2 As String() = prZArr(j).Split("*")
                                ' Records typed "Кабель" or not flagged "1" are skipped.
                                If StArr2(7) <> "Кабель" And StArr2(1) = "1" Then
                                    Dim raz As String = StArr2(0)
                                    Dim kol As String = 0
                                    ' Quantity is the record quantity times the row count, with no
                                    ' rounding.
                                    kol = (CDbl(StArr2(2)) * CDbl(DataGridView10K(4, i).Value))
                                    Dim simv0 As String = StArr2(6)
                                    Dim prz() As String = PRAZDEL.Split("^")
                                    Dim przg() As String = PRAZDELgot.Split("^")
                                    For i2 As Integer = 0 To prz.Length - 1
                                        If simv0 = prz(i2) Then
                                            simv0 = przg(i2)
                                            Exit For
                                        End If
                                    Next

                                    ' Section tags go through the same PRAZDEL to PRAZDELgot
                                    ' translation, and an unlisted tag is passed unchanged.
                                    ' KZapolnenie1 then gets the item with all buckets and
                                    ' counters.
                                    KZapolnenie1(simv0, raz, kol, a1, r1, e1, u1, v1, t1, e2, u2, v2, t2, y1, e11, y2, e12, a2, r2, y3, e13, y4, e14)

                                End If
                            Next
                        Else
                            ' Other rows use the longer record: 0 key, 1 flag, 2 quantity, 3
                            ' optional replacement quantity, 4 unit, 5 optional divisor, 8 type, 9
                            ' section tag.
                            Dim prZArr As String() = DataGridView10K(5, i).Value.ToString().Split("^")
                            For j As Integer = 0 To prZArr.Length - 1

                                Dim StArr2 As String() = prZArr(j).Split("*")
                                If StArr2(8) <> "Кабель" And StArr2(1) = "1" Then
                                    Dim raz As String = StArr2(0)
                                    Dim kol As String = 0
                                    Dim kol4 As Double = (CDbl(DataGridView10K(4, i).Value))
                                    Dim kol5 As Double = 1
                                    ' An empty divisor means 1.
                                    If StArr2(5) <> "" Then
                                        kol5 = CDbl(StArr2(5))
                                    End If
                                    ' Items in "шт." are rounded up to whole pieces, with field 3
                                    ' replacing field 2 when present. Count 10, quantity 3 and
                                    ' divisor 4 give 7.5, truncated to 7, so the result is 8. 10 ×
                                    ' 2 / 4 = 5 stays 5.
                                    If StArr2(4) = "шт." Then

                                        Dim kolF As String = StArr2(3)
                                        If kolF = "" Then
                                            kolF = StArr2(2)
                                        End If
                                        Dim kol2 As Double = kol4 * CDbl(kolF) / kol5
                                        Dim kol3 As Double = System.Math.Truncate(kol4 * CDbl(kolF) / kol5)
                                        If kol2 = kol3 Then
                                            kol = kol3
                                        Else
                                            kol = kol3 + 1
                                        End If
                                    Else
                                        Try
                                            If StArr2(3) <> "" Then
                                                ' Other units keep two decimals, e.g. 10 × 1.5 / 4
                                                ' gives "3.75". If conversion fails here, kol keeps
                                                ' "0" and the item is still passed on.
                                                kol = Format((kol4 * CDbl(StArr2(3)) / kol5), "0.00")
                                            Else
                                                kol = Format((kol4 * CDbl(StArr2(2)) / kol5), "0.00")
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    End If

                                    Dim simv0 As String = StArr2(9)
                                    Dim prz() As String = PRAZDEL.Split("^")
                                    Dim przg() As String = PRAZDELgot.Split("^")
                                    For i2 As Integer = 0 To prz.Length - 1
                                        If simv0 = prz(i2) Then
                                            simv0 = przg(i2)
                                            Exit For
                                        End If
                                    Next

                                    KZapolnenie1(simv0, raz, kol, a1, r1, e1, u1, v1, t1, e2, u2, v2, t2, y1, e11, y2, e12, a2, r2, y3, e13, y4, e14)

                                End If
                            Next
                        End If
                    End If
                End If
            Next

        Catch ex As Exception

        End Try

        ' Output stage. PVIVOD1 receives the section number and all buckets, and a failure in it
        ' still lets the cleanup below run.
        Try
            Try
                PVIVOD1(a, a1, r1, e1, u1, v1, t1, e2, u2, v2, t2, y1, e11, y2, e12, a2, r2, y3, e13, y4, e14)

            Catch ex As Exception

            End Try

            ' Removes trailing zeros from decimal text in columns 5 and 6: "1.250" becomes "1.25",
            ' "3.000" becomes "3" and "0.000" becomes "0". Text without "," or "." is left alone,
            ' so "250" keeps its zero. An exception on any row ends the cleanup for the rows after
            ' it.
            Try
                For i As Integer = 0 To DataGridView5.Rows.Count - 1
                    Dim s1 As String = DataGridView5(5, i).Value
                    If s1 <> Nothing Or s1 <> "" Then
                        If (s1.Contains(",") Or s1.Contains(".")) Then
                            For i3 As Integer = s1.Length - 1 To 0 Step -1
                                If s1(i3) = "0" Then
                                    s1 = s1.Substring(0, (s1.Length - 1))
                                    ' After a "0" is dropped, i3 is set to the new length so that
                                    ' Next lowers it to the new last index and the check repeats.
                                    ' A trailing separator is dropped once no zero remains.
                                    i3 = s1.Length
                                Else
                                    If s1(i3) = "," Or s1(i3) = "." Then
                                        s1 = s1.Substring(0, (s1.Length - 1))
                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView5(5, i).Value = s1
                        End If
                    End If

                    s1 = DataGridView5(6, i).Value
                    ' Same trimming for column 6.
                    If s1 <> Nothing Or s1 <> "" Then
                        If (s1.Contains(",") Or s1.Contains(".")) Then
                            For i3 As Integer = s1.Length - 1 To 0 Step -1
                                If s1(i3) = "0" Then
                                    s1 = s1.Substring(0, (s1.Length - 1))
                                    i3 = s1.Length
                                Else
                                    If s1(i3) = "," Or s1(i3) = "." Then
                                        s1 = s1.Substring(0, (s1.Length - 1))
                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView5(6, i).Value = s1
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                ' Column 11 starts hidden and is shown as soon as any row has a non-empty column
                ' 10.
                DataGridView5.Columns(11).Visible = False

                For i As Integer = 0 To DataGridView5.Rows.Count - 1
                    If DataGridView5(10, i).Value <> "" And DataGridView5(10, i).Value <> Nothing Then
                        DataGridView5.Columns(11).Visible = True
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Leaves the finished table with no selected row and no current cell.
            DataGridView5.ClearSelection()
            DataGridView5.CurrentCell = Nothing

            Try
                ' Random.Next with equal bounds returns that bound, so the values passed are 2000
                ' and a height of 100.
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub


End Class

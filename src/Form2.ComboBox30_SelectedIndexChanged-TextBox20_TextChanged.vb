' Handlers that react when the user picks an item in ComboBox30, picks an entry in ComboBox21 or
' edits TextBox20, reading "^"-separated records from the grids on the Первоначальная_База form.
' Choosing in ComboBox30 refills ComboBox21 and the grids DataGridView50/51 from the matching
' DataGridView3 row, then numbers their rows from the MASPROVOD entries. Setting
' ComboBox21.SelectedIndex chains into its own handler, which fills DataGridView14 from
' DataGridView4. Each assignment to TextBox20.Text chains into TextBox20_TextChanged, which fixes
' the decimal separator and colours the box. Every handler ends by clearing the previous check
' results and calling Obnovlenie, and empty Catch blocks let each step run even when an earlier
' one failed.
Imports System.Data.OleDb
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports System.Drawing
Imports iTextSharp.text.pdf
Imports iTextSharp.text


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in four independent Try blocks: refill ComboBox21, refill the two grids, number the
    ''' grid rows, then reset results; since each Catch is empty, a failing block leaves its outputs
    ''' partly filled while later blocks still run.
    ''' </summary>
    Private Sub ComboBox30_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox30.SelectedIndexChanged
        'ПЕРЕСЧЕТ СТОЛБЦОВ ТАБЛИЧНОЙ ЧАСТИ

        Try


            ' Clearing first means that when no DataGridView3 row matches, ComboBox21 and
            ' TextBox20 stay empty instead of keeping the previous selection's values.
            ComboBox21.Items.Clear()
            ComboBox21.Text = ""
            TextBox20.Text = ""



        Catch ex As Exception

        End Try




        Try

            For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox30.Text Then
                    ' Columns 4 and 6 hold parallel "^"-separated lists, so the nt-th item of one
                    ' belongs to the nt-th item of the other; "*" is shown as a space, and the
                    ' same replacement is used later to match ComboBox21.Text back to its index.
                    Dim IRPROVODATA() As String = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString.Split("^")
                    Dim NPTOCHEK() As String = Первоначальная_База.DataGridView3.Item(6, i).Value.ToString.Split("^")
                    For nt As Integer = 0 To IRPROVODATA.Length - 1
                        ComboBox21.Items.Add(IRPROVODATA(nt).Replace("*", " "))
                        If nt = 0 Then
                            ' Only the first entry's column-6 value is shown, divided by 1000
                            ' through late-bound conversion: "12500" gives 12.5, written with the
                            ' current culture's decimal separator.
                            TextBox20.Text = NPTOCHEK(nt) / 1000
                        End If
                    Next
                    ' Split always returns at least one element, so the list is not empty here;
                    ' setting the index raises ComboBox21_SelectedIndexChanged, which runs before
                    ' the grids below are refilled.
                    ComboBox21.SelectedIndex = 0

                    Exit For
                End If

            Next


        Catch ex As Exception

        End Try




        Try
            'ПРОВЕРКА ЗАМЫКАНИЯ ЛИНИИ
            DataGridView50.Rows.Clear()
            DataGridView51.Rows.Clear()
            For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                ' This block matches on SelectedItem, while the block above matches on Text.
                If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox30.SelectedItem Then
                    If Первоначальная_База.DataGridView3.Item(17, i).Value.ToString <> "" Then
                        ' Column 17 holds two "^"-separated halves, the first for DataGridView50
                        ' and the second for DataGridView51; with no "^", STROCHKABEG(1) throws
                        ' and the outer Catch skips the rest of this block, including the
                        ' selection clearing.
                        Dim STROCHKABEG() As String = Первоначальная_База.DataGridView3.Item(17, i).Value.ToString.Split("^")
                        Dim TR1 As String = STROCHKABEG(0)
                        Dim TR2 As String = STROCHKABEG(1)
                        Try
                            Dim DANIYE() As String = TR1.Split("*")
                            ' Each half is a flat "*"-separated list read in triples, with a
                            ' floating-division bound, so leftovers are dropped: 7 fields give
                            ' 7/3-1 ≈ 1.33, er runs 0 and 1, and the seventh field is ignored; an
                            ' empty half splits into one field, the bound is below zero and no row
                            ' is added.
                            For er As Double = 0 To DANIYE.Length / 3 - 1
                                DataGridView50.Rows.Add()
                                DataGridView50.Rows.Item(er).Cells(0).Value = DANIYE(er * 3 + 0)
                                DataGridView50.Rows.Item(er).Cells(1).Value = DANIYE(er * 3 + 1)
                                DataGridView50.Rows.Item(er).Cells(2).Value = DANIYE(er * 3 + 2)
                            Next
                        Catch ex As Exception

                        End Try
                        Try
                            Dim DANIYE() As String = TR2.Split("*")
                            For er As Double = 0 To DANIYE.Length / 3 - 1
                                DataGridView51.Rows.Add()
                                ' DataGridView51 stores its triple in columns 1–3 because its
                                ' column 0 receives the number assigned below, whereas
                                ' DataGridView50 keeps that number in column 3.
                                DataGridView51.Rows.Item(er).Cells(1).Value = DANIYE(er * 3 + 0)
                                DataGridView51.Rows.Item(er).Cells(2).Value = DANIYE(er * 3 + 1)
                                DataGridView51.Rows.Item(er).Cells(3).Value = DANIYE(er * 3 + 2)
                            Next
                        Catch ex As Exception

                        End Try


                    End If
                    Exit For
                End If


            Next

            ' Leaves both refilled grids with no highlighted row or current cell.
            DataGridView50.ClearSelection()
            DataGridView50.CurrentCell = Nothing
            DataGridView51.ClearSelection()
            DataGridView51.CurrentCell = Nothing


        Catch ex As Exception

        End Try

        '***************************************************************************
        Try
            ' STROKI_SIGMA collects "|v|" markers for MASPROVOD indexes already used; MIN_SIGMA
            ' and MIN_SIGMA_INDEX track the best DataGridView50 candidate; SIGMA = 10000 marks "no
            ' DataGridView51 row chosen".
            Dim STROKI_SIGMA As String = ""
            Dim MIN_SIGMA As Double
            Dim SIGMA, MIN_SIGMA_INDEX As Integer
            Dim flagsob As Integer
            'ОЧИЩАЕМ НОМЕРА УЧАСТКОВ
            For i As Integer = 0 To DataGridView50.RowCount - 1
                DataGridView50.Item(3, i).Value = ""
            Next
            For i As Integer = 0 To DataGridView51.RowCount - 1
                DataGridView51.Item(0, i).Value = ""
            Next
            ' One pass per DataGridView8 row, with MASPROVOD indexed in step with those rows; a
            ' pass numbers at most one grid row, except for entries whose field 14 is "1", which
            ' number every row that matches.
            For no As Integer = 0 To DataGridView8.RowCount - 1
                Dim SIGMA_STRING As String = ""
                Dim VRUCHNU As Double = 0
                Dim TV_NUMBER_STRING() As String
                TV_NUMBER_STRING = MASPROVOD(no).Split("^")
                ' For entries whose field 14 is not "1", no only counts passes: the entry actually
                ' used is the unused one with the largest field 0, and >= lets a later index win
                ' ties; field 0 values 50, 80, 80 at v = 0, 1, 2 are taken in the order 2, 1, 0.
                If TV_NUMBER_STRING(14) <> "1" Then
                    For v As Integer = 0 To DataGridView8.RowCount - 1
                        If MASPROVOD(v) <> "" And MASPROVOD(v) <> Nothing Then
                            Dim Povtor1() As String = MASPROVOD(v).Split("^")
                            If Povtor1(0) >= VRUCHNU And (Not STROKI_SIGMA.Contains("|" & v & "|") Or STROKI_SIGMA = "") And Povtor1(14) <> "1" Then
                                VRUCHNU = Povtor1(0)
                                SIGMA_STRING = v
                                TV_NUMBER_STRING = Povtor1
                            End If
                        End If
                    Next
                    STROKI_SIGMA = STROKI_SIGMA + "|" + SIGMA_STRING + "|"


                Else
                    ' Entries flagged "1" in field 14 keep their own position as their number
                    ' source.
                    SIGMA_STRING = no
                End If


                MIN_SIGMA = 1000000
                MIN_SIGMA_INDEX = -1
                SIGMA = 10000
                If TV_NUMBER_STRING(14) = "1" Then
                    ' When both grids have exactly three rows, every DataGridView50 row gets "1"
                    ' and every DataGridView51 row "2", whatever field 15 holds; otherwise only
                    ' rows whose name column equals field 15 receive this entry's number.
                    If DataGridView50.RowCount = 3 And DataGridView51.RowCount = 3 Then
                        For i As Integer = 0 To DataGridView50.RowCount - 1
                            DataGridView50.Item(3, i).Value = "1"
                        Next
                        For i As Integer = 0 To DataGridView51.RowCount - 1
                            DataGridView51.Item(0, i).Value = "2"
                        Next
                    Else
                        For i As Integer = 0 To DataGridView50.RowCount - 1
                            If TV_NUMBER_STRING(15) = DataGridView50.Item(0, i).Value Then
                                ' SIGMA_STRING + 1 is late-bound numeric addition, so index "2"
                                ' yields "3": numbers are 1-based MASPROVOD positions.
                                DataGridView50.Item(3, i).Value = CStr(SIGMA_STRING + 1)
                            End If
                        Next
                        For i As Integer = 0 To DataGridView51.RowCount - 1
                            If TV_NUMBER_STRING(15) = DataGridView51.Item(1, i).Value Then
                                DataGridView51.Item(0, i).Value = CStr(SIGMA_STRING + 1)
                            End If
                        Next
                    End If

                Else
                    ' Among unnumbered DataGridView50 rows whose column 0 equals field 15, keeps
                    ' the one with the smallest numeric column-1 value; blank cells are skipped
                    ' before CDbl.
                    For i As Integer = 0 To DataGridView50.RowCount - 1
                        If DataGridView50.Item(1, i).Value <> "" Then
                            If CDbl(DataGridView50.Item(1, i).Value) < MIN_SIGMA And DataGridView50.Item(3, i).Value = "" And TV_NUMBER_STRING(15) = DataGridView50.Item(0, i).Value Then
                                MIN_SIGMA = DataGridView50.Item(1, i).Value
                                MIN_SIGMA_INDEX = i
                            End If
                        End If
                    Next
                    ' MIN_SIGMA is not reset, so a DataGridView51 row wins only if it is strictly
                    ' below the best DataGridView50 value: with DataGridView50 candidates 120 and
                    ' 80 and DataGridView51 candidate 95, SIGMA stays 10000 and the row with 80 is
                    ' numbered, while a DataGridView51 value of 60 would be chosen instead.
                    For i As Integer = 0 To DataGridView51.RowCount - 1
                        If DataGridView51.Item(2, i).Value <> "" Then
                            If CDbl(DataGridView51.Item(2, i).Value) < MIN_SIGMA And DataGridView51.Item(0, i).Value = "" And TV_NUMBER_STRING(15) = DataGridView51.Item(1, i).Value Then
                                MIN_SIGMA = DataGridView51.Item(2, i).Value
                                SIGMA = i
                            End If
                        End If
                    Next

                    If SIGMA <> 10000 Then
                        DataGridView51.Item(0, SIGMA).Value = CStr(SIGMA_STRING + 1)
                    ElseIf MIN_SIGMA_INDEX >= 0 Then
                        DataGridView50.Item(3, MIN_SIGMA_INDEX).Value = CStr(SIGMA_STRING + 1)
                    End If
                End If
            Next

            ' Numbering is all-or-nothing: if any row in either grid is still unnumbered, every
            ' number is cleared.
            flagsob = 0
            For i As Integer = 0 To DataGridView50.RowCount - 1
                If DataGridView50.Item(3, i).Value = "" Then
                    flagsob = 1
                    Exit For
                End If
            Next
            For i As Integer = 0 To DataGridView51.RowCount - 1
                If DataGridView51.Item(0, i).Value = "" Then
                    flagsob = 1
                    Exit For
                End If
            Next
            If flagsob = 1 Then
                For i As Integer = 0 To DataGridView50.RowCount - 1
                    DataGridView50.Item(3, i).Value = ""
                Next
                For i As Integer = 0 To DataGridView51.RowCount - 1
                    DataGridView51.Item(0, i).Value = ""
                Next
            End If


        Catch ex As Exception
            ' An error anywhere in the numbering also leaves both grids with no numbers.
            Try
                For i As Integer = 0 To DataGridView50.RowCount - 1
                    DataGridView50.Item(3, i).Value = ""
                Next
                For i As Integer = 0 To DataGridView51.RowCount - 1
                    DataGridView51.Item(0, i).Value = ""
                Next
            Catch ex2 As Exception

            End Try
        End Try

        '*****************************************************
        Try
            ' A new choice invalidates the last result: REZKOF is zeroed, the buttons and icons
            ' are hidden, the eight result labels go back to " = ", Label63 asks for the check to
            ' be run again, and Obnovlenie refreshes; the other two handlers repeat this reset.
            REZKOF = 0

            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "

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

                Obnovlenie()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try



    End Sub

    ''' <summary>
    ''' Behaves in two ways depending on ComboBox11: in the "НЕ ТИПОВОЙ ПРОЕКТ!" mode only
    ''' DataGridView14 cell (1,9) is updated; otherwise TextBox20 and four DataGridView14 cells are
    ''' filled from the selected entry.
    ''' </summary>
    Private Sub ComboBox21_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox21.SelectedIndexChanged
        If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
            For i As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                ' A DataGridView4 row is identified by column 1 and column 11 joined with a space,
                ' the same form as the ComboBox21 items.
                If Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value = ComboBox21.Text Then

                    Try
                        ' Column 6 times 9.81 with two decimals: 1200 gives 11772.00, using the
                        ' culture's separator.
                        DataGridView14.Item(1, 9).Value = Format(Первоначальная_База.DataGridView4.Item(6, i).Value * 9.81, "0.00")
                    Catch ex As Exception

                    End Try

                    Exit For
                End If
            Next
        Else

            Try
                ' Cleared first so the box stays empty if nothing matches; this and the later
                ' assignment each raise TextBox20_TextChanged.
                TextBox20.Text = ""

            Catch ex As Exception

            End Try

            Try
                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox30.Text Then

                        Dim IRPROVODATA() As String = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString.Split("^")
                        Dim NPTOCHEK() As String = Первоначальная_База.DataGridView3.Item(6, i).Value.ToString.Split("^")
                        ' Column 7 is a third parallel list, read with the same index nt as
                        ' columns 4 and 6.
                        Dim LDOP() As String = Первоначальная_База.DataGridView3.Item(7, i).Value.ToString.Split("^")

                        For nt As Integer = 0 To IRPROVODATA.Length - 1
                            If IRPROVODATA(nt).Replace("*", " ") = ComboBox21.Text Then
                                TextBox20.Text = NPTOCHEK(nt) / 1000
                                For y As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                    If Первоначальная_База.DataGridView4.Item(1, y).Value + " " + Первоначальная_База.DataGridView4.Item(11, y).Value = ComboBox21.Text Then
                                        Try
                                            DataGridView14.Item(1, 9).Value = Format(Первоначальная_База.DataGridView4.Item(6, y).Value * 9.81, "0.00")
                                            ' Example with column 3 = 30000, LDOP = 2000, column 5
                                            ' = 1.5: row 10 gets 28, row 11 gets 2, and row 18
                                            ' gets round(1.5 × 28000 / 30000 × 1000) = 1400, which
                                            ' is column 5 scaled by the share of column 3 left
                                            ' after LDOP, times 1000.
                                            DataGridView14.Item(1, 10).Value = CStr((CDbl(Первоначальная_База.DataGridView4.Item(3, y).Value) - LDOP(nt)) / 1000)
                                            DataGridView14.Item(1, 11).Value = CStr(LDOP(nt) / 1000)
                                            DataGridView14.Item(1, 18).Value = CStr(Math.Round(CDbl(Первоначальная_База.DataGridView4.Item(5, y).Value) * (CDbl(Первоначальная_База.DataGridView4.Item(3, y).Value) - LDOP(nt)) / CDbl(Первоначальная_База.DataGridView4.Item(3, y).Value) * 1000))

                                        Catch ex As Exception

                                        End Try

                                        ' Each Exit For stops its loop at the first match, so
                                        ' duplicate keys later in a grid are never read.
                                        Exit For
                                    End If
                                Next

                                Exit For
                            End If
                        Next

                        Exit For
                    End If
                Next

            Catch ex As Exception

            End Try
        End If
        Try
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "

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
                Obnovlenie()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox20_TextChanged(sender As Object, e As EventArgs) Handles TextBox20.TextChanged
        Try
            ' Assigning Text moves the caret, so its position is saved and restored; swapping "."
            ' for "," keeps the length, so the saved position stays valid. The assignment
            ' re-raises this handler, so the rest of the handler runs once in that nested call and
            ' once more here.
            Dim JK As Integer = TextBox20.SelectionStart
            If TextBox20.Text.Contains(".") Then
                TextBox20.Text = TextBox20.Text.Replace(".", ",")
                TextBox20.SelectionStart = JK
            End If
        Catch ex As Exception

        End Try

        ' Everything below runs only while PODVEC is 0; otherwise an edit does nothing beyond the
        ' separator replacement.
        If PODVEC = 0 Then
            If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
            Else


                Try
                    'ПРОВЕРКА РАССТОЯНИЙ
                    For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                        If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox30.Text Then

                            Dim IRPROVODATA() As String = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString.Split("^")
                            Dim NPTOCHEK() As String = Первоначальная_База.DataGridView3.Item(6, i).Value.ToString.Split("^")
                            For nt As Integer = 0 To IRPROVODATA.Length - 1
                                If IRPROVODATA(nt).Replace("*", " ") = ComboBox21.Text Then
                                    ' Compares the text with CStr of the stored value divided by
                                    ' 1000; CStr uses the current culture, so on a comma-decimal
                                    ' system "12500" becomes "12,5" and matches a typed "12.5"
                                    ' after the replacement above, while any other edit turns the
                                    ' box red.
                                    If TextBox20.Text = CStr(NPTOCHEK(nt) / 1000) Then
                                        TextBox20.ForeColor = Color.Black
                                    Else
                                        TextBox20.ForeColor = Color.Red
                                    End If

                                    Exit For
                                End If
                            Next

                            Exit For
                        End If
                    Next

                Catch ex As Exception

                End Try
            End If

            Try
                Try
                    ' An edited value invalidates the derived outputs, so these grids, the image
                    ' and the controls tied to them are cleared or hidden.
                    DataGridView11.Rows.Clear()
                    DataGridView12.Rows.Clear()
                    DataGridView15.Rows.Clear()
                    PictureBox1.Image = Nothing
                    TrackBar1.Visible = False
                    TextBox35.Visible = False
                    TextBox36.Visible = False
                    Button7.Visible = False
                    DataGridView16.Visible = False
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try



            Try
                ' Clears columns 1–9 of the DataGridView17 row indexed by rr.
                DataGridView17.Item(1, rr).Value = ""
                DataGridView17.Item(2, rr).Value = ""
                DataGridView17.Item(3, rr).Value = ""
                DataGridView17.Item(4, rr).Value = ""
                DataGridView17.Item(5, rr).Value = ""
                DataGridView17.Item(6, rr).Value = ""
                DataGridView17.Item(7, rr).Value = ""
                DataGridView17.Item(8, rr).Value = ""
                DataGridView17.Item(9, rr).Value = ""
                Try
                    ' OPRGabar runs only when TextBox48 and TextBox52 both hold something other
                    ' than "" or "0"; otherwise TextBox54 is set to "0".
                    If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                        OPRGabar()
                    Else
                        TextBox54.Text = "0"
                    End If

                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
            Try
                ' Same result reset as in the other two handlers.
                REZKOF = 0
                ToolStripButton29.Visible = False
                ToolStripSeparator18.Visible = False
                ToolStripButton8.Visible = False
                Try
                    Label52.Text = " = "
                    Label54.Text = " = "
                    Label64.Text = " = "
                    Label65.Text = " = "
                    Label61.Text = " = "
                    Label62.Text = " = "
                    Label67.Text = " = "
                    Label66.Text = " = "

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
            Catch ex As Exception

            End Try
            Try

                ' Obnovlenie is called last, after the grids, DataGridView17 and the result labels
                ' have been reset.
                Obnovlenie()
            Catch ex As Exception

            End Try

        End If


    End Sub

End Class

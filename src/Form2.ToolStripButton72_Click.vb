' Handles a toolbar click that rebuilds a per-support bill of materials in DataGridView500 from
' the support rows of DataGridView2, the cables of DataGridView3 and the catalog grids on
' Первоначальная_База. After a confirmation it writes a themed header row and a cable section
' whose lengths come from TextBox101, TextBox106 and ComboBox37. It then sorts the other materials
' of each support row into ten category tables, which the first-entry catalog lookup and
' PZapolnenie1 fill and PVIVOD100 receives together with the next section number. Finally it trims
' trailing zeros, appends one column per support row holding that row's own quantities, and shows
' the grid with a toast. Most stages sit in their own Try with an empty Catch, so a failing stage
' leaves the grid partly built while later stages still run.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relies on form-level values PVidSPEC, PRAZDEL, PRAZDELgot, PSORT2, TopMostMsg and rng, and
    ''' on the theme value Первоначальная.STILLEPRPO, where 0, 1 and 2 pick colors and any other
    ''' value leaves the defaults. Numbers are parsed and formatted in the current culture through
    ''' late-bound string arithmetic, CDbl and Format, so the decimal separator follows the system
    ''' settings.
    ''' </summary>
    Private Sub ToolStripButton72_Click(sender As Object, e As EventArgs) Handles ToolStripButton72.Click


        ' Section number used as the prefix of row numbers such as "1.3" in the cable section. It
        ' becomes 2 once that section finishes and is then passed to PVIVOD100. If the cable block
        ' is abandoned before its last line, it stays 1.
        Dim stolb As Integer = 1
        Try
            ' PVidSPEC is set to 2 before anything else, even when the user later declines. Both
            ' result grids are hidden and lose their rows but keep their columns, so a repeat
            ' click starts from empty rows. DataGridView2 is left with no current cell.
            PVidSPEC = 2
            DataGridView5.Visible = False
            DataGridView500.Visible = False
            DataGridView5.Rows.Clear()
            DataGridView500.Rows.Clear()
            DataGridView2.CurrentCell = Nothing


        Catch ex As Exception

        End Try
        ' Without support rows nothing can be computed, so the user is told and the method
        ' returns; by now both grids are already hidden and empty.
        If DataGridView2.RowCount = 0 Then
            MsgBox("Не заполнены исходные данные для ВЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If

        Dim msgText As String = "Вы уверены, что хотите сформировать поопорную спецификацию?"
        Dim msgButton As MsgBoxStyle = MsgBoxStyle.YesNoCancel

        Dim msgTitle As String = "Сообщение"
        Dim msgResult As MsgBoxResult = MsgBox(msgText, msgButton + MsgBoxStyle.Question + TopMostMsg, msgTitle)
        ' TopMostMsg is added to the style flags above. With YesNoCancel only Yes, No or Cancel
        ' can come back, so the method continues only on Yes; the Abort and Ignore checks never
        ' match for this box.
        If msgResult = vbNo Or msgResult = vbCancel Or msgResult = vbAbort Or msgResult = vbIgnore Then
            Exit Sub
        End If

        'Создание шапки
        Try


            ' Row 0 is the header row. Column 1 labels it, and the per-support columns appended at
            ' the end put their support counts in this row. For that reason every later search of
            ' item rows starts at row 1.
            DataGridView500.Rows.Add()
            DataGridView500(1, DataGridView500.Rows.Count - 1).Value = "Количество опор:"
            ' Freezing row 0 keeps the support counts visible while the item rows scroll beneath
            ' them.
            DataGridView500.Rows(0).Frozen = True

            ' Theme 0 paints the header row green, 1 dark grey and 2 maroon. The label then gets
            ' white text aligned bottom-right, so it sits next to the count cells that follow.
            For ii As Integer = 0 To DataGridView500.ColumnCount - 1
                If Первоначальная.STILLEPRPO = 0 Then DataGridView500(ii, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Green
                If Первоначальная.STILLEPRPO = 1 Then DataGridView500(ii, DataGridView500.Rows.Count - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                If Первоначальная.STILLEPRPO = 2 Then DataGridView500(ii, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Maroon
            Next
            DataGridView500(1, DataGridView500.Rows.Count - 1).Style.ForeColor = Color.White
            DataGridView500(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.BottomRight
            ' Cells 8 and 12 of the header, and cell 11 after the column trim, are given
            ' DBNull.Value instead of keeping the cell's default value.
            DataGridView500(8, DataGridView500.RowCount - 1).Value = DBNull.Value
            DataGridView500(12, DataGridView500.RowCount - 1).Value = DBNull.Value


            ' Deletes every column past index 12, highest index first, so each index still points
            ' at an existing column. This removes the per-support columns an earlier click
            ' appended at the end and leaves the fixed columns 0 to 12.
            For jj As Integer = DataGridView500.ColumnCount - 1 To 13 Step -1
                DataGridView500.Columns.RemoveAt(jj)
            Next
            DataGridView500(11, 0).Value = DBNull.Value
            DataGridView500.ClearSelection()
        Catch ex As Exception

        End Try
        'Шапка создана

        'Линии
        Try
            ' bufstr numbers the rows within the section: the first cable row becomes "1.1", the
            ' next "1.2", and so on. Rows from the catalog and bare fallback rows share this
            ' sequence.
            Dim bufstr As Integer = 1
            Try
                ' Section title row "1" with a yellow, centered name cell. It has no value in
                ' column 2, so the cable search below never matches it.
                DataGridView500.Rows.Add()
                DataGridView500(0, DataGridView500.Rows.Count - 1).Value = "1"
                DataGridView500(1, DataGridView500.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                DataGridView500(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView500(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView500(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                DataGridView500(11, DataGridView500.RowCount - 1).Value = DBNull.Value
            Catch ex As Exception

            End Try
            ' istPrv is the row of the project table whose column 1 equals ComboBox100's text; it
            ' selects which flag of each cable's "^" list counts. If no project matches, or the
            ' scan throws, it stays 0 and the first flag is used. Информация1.proect is set only
            ' on a match.
            Dim istPrv As Integer = 0
            Try
                For jjj As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                    If Первоначальная_База.DataGridView1(1, jjj).Value.ToString = ComboBox100.Text Then
                        istPrv = jjj
                        Информация1.proect = ComboBox100.Text
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            ' Each row of DataGridView3 is one cable, named in column 0. The per-cable Try means a
            ' failure on one cable skips the rest of that cable's catalog scan, but the next cable
            ' is still processed.
            For ii As Integer = 0 To DataGridView3.Rows.Count - 1
                Try
                    For jj As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                        ' Column 10 of the cable catalog is a "^" list of flags, one per project,
                        ' read at istPrv. A cable counts only if that flag is "1". Example:
                        ' "1^0^1" with istPrv = 1 gives "0". A list shorter than istPrv + 1
                        ' counts as "0".
                        Dim istovmod2() As String = Первоначальная_База.DataGridView5(10, jj).Value.ToString.Split("^")
                        If (Первоначальная_База.DataGridView5(1, jj).Value.ToString + " " + Первоначальная_База.DataGridView5(2, jj).Value.ToString = DataGridView3(0, ii).Value) AndAlso istovmod2.Length > istPrv AndAlso (istovmod2(istPrv) = "1") Then
                            ' Looks for a result row already holding this cable in column 2, so a
                            ' cable listed twice in DataGridView3 adds its length to one row. The
                            ' header and section rows hold nothing in column 2. The loop limit is
                            ' fixed when the loop starts, so the row appended on the last pass
                            ' ends the loop.
                            For iii As Integer = 0 To DataGridView500.Rows.Count - 1
                                If DataGridView500(2, iii).Value = DataGridView3(0, ii).Value Then
                                    Try
                                        ' Length rule, rounded to whole units by Format "0". With
                                        ' ComboBox37 shown, it is TextBox101 times ComboBox37
                                        ' times (1 + TextBox106 / 100). Otherwise it is three
                                        ' times the base length when catalog column 21 is "1" and
                                        ' column 12 is filled, else the base length alone.
                                        ' Example: TextBox101 = 1000 and TextBox106 = 5 give 1050;
                                        ' ComboBox37 = 2 gives 2100; the tripled case gives 3150.
                                        ' The result is added to the existing value, which CDbl
                                        ' reads back from the formatted text.
                                        If (ComboBox37.Visible = True) Then
                                            DataGridView500(5, iii).Value = Format(CDbl(DataGridView500(5, iii).Value) + TextBox101.Text * ComboBox37.Text * (1 + TextBox106.Text / 100), "0")
                                        Else
                                            If (Первоначальная_База.DataGridView5(21, jj).Value.ToString = "1") And (Первоначальная_База.DataGridView5(12, jj).Value.ToString <> "") Then
                                                DataGridView500(5, iii).Value = Format(CDbl(DataGridView500(5, iii).Value) + 3 * TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                            Else
                                                DataGridView500(5, iii).Value = Format(CDbl(DataGridView500(5, iii).Value) + TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Exit For
                                End If
                                ' No existing row held the cable, so a new row is appended on the
                                ' last pass. Column 1 takes the name from catalog column 5, and
                                ' column 2 takes the cable name, which is the key for later
                                ' searches. Column 3 takes catalog column 7, column 4 the unit
                                ' "м", and column 7 catalog column 16.
                                If iii = (DataGridView500.Rows.Count - 1) Then
                                    DataGridView500.Rows.Add()
                                    DataGridView500(0, DataGridView500.Rows.Count - 1).Value = stolb & "." & bufstr
                                    DataGridView500(1, DataGridView500.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(5, jj).Value.ToString
                                    DataGridView500(2, DataGridView500.Rows.Count - 1).Value = DataGridView3(0, ii).Value
                                    DataGridView500(3, DataGridView500.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, jj).Value.ToString
                                    DataGridView500(4, DataGridView500.Rows.Count - 1).Value = "м"

                                    ' Same length rule as for an existing row, but with no
                                    ' previous value to add to. A text box that fails to parse
                                    ' leaves column 5 empty.
                                    Try
                                        If (ComboBox37.Visible = True) Then
                                            DataGridView500(5, DataGridView500.Rows.Count - 1).Value = Format(TextBox101.Text * ComboBox37.Text * (1 + TextBox106.Text / 100), "0")
                                        Else
                                            If (Первоначальная_База.DataGridView5(21, jj).Value.ToString = "1") And (Первоначальная_База.DataGridView5(12, jj).Value.ToString <> "") Then
                                                DataGridView500(5, DataGridView500.Rows.Count - 1).Value = Format(3 * TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                            Else
                                                DataGridView500(5, DataGridView500.Rows.Count - 1).Value = Format(TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ' Catalog column 4 divided by 1000 with three decimals,
                                        ' e.g. 1250 becomes 1.250, which the final trim turns into
                                        ' 1.25. A non-numeric value leaves column 6 empty.
                                        DataGridView500(6, DataGridView500.Rows.Count - 1).Value = Format(Первоначальная_База.DataGridView5(4, jj).Value.ToString / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    DataGridView500(7, DataGridView500.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(16, jj).Value.ToString
                                    DataGridView500(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                    bufstr = bufstr + 1
                                End If
                            Next
                            ' Only the first catalog row whose name and project flag both match is
                            ' used for a cable. Leaving the catalog loop here also means the
                            ' fallback check below never runs for this cable.
                            Exit For
                        End If
                        ' Reached only when the last catalog row's name differs from the cable's,
                        ' so the cable gets a bare row with just its name, unit and plain length.
                        ' This also happens when an earlier catalog row matched by name but its
                        ' project flag was not "1". With an empty catalog no row is added at all.
                        ' A name already given such a row gets the length added to it.
                        If (jj = Первоначальная_База.DataGridView5.Rows.Count - 1) And (Первоначальная_База.DataGridView5(1, jj).Value.ToString + " " + Первоначальная_База.DataGridView5(2, jj).Value.ToString <> DataGridView3(0, ii).Value) Then
                            Dim found As Boolean = False
                            For iii As Integer = 0 To DataGridView500.Rows.Count - 1
                                If DataGridView500(2, iii).Value = DataGridView3(0, ii).Value Then
                                    Try
                                        DataGridView500(5, iii).Value = Format(CDbl(DataGridView500(5, iii).Value) + TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                    Catch ex As Exception

                                    End Try
                                    found = True
                                    Exit For
                                End If
                            Next
                            If found Then Exit For
                            DataGridView500.Rows.Add()
                            DataGridView500(0, DataGridView500.Rows.Count - 1).Value = stolb & "." & bufstr
                            DataGridView500(2, DataGridView500.Rows.Count - 1).Value = DataGridView3(0, ii).Value
                            DataGridView500(4, DataGridView500.Rows.Count - 1).Value = "м"
                            Try

                                DataGridView500(5, DataGridView500.Rows.Count - 1).Value = Format(TextBox101.Text * (1 + TextBox106.Text / 100), "0")

                            Catch ex As Exception

                            End Try
                            DataGridView500(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                            bufstr = bufstr + 1
                        End If
                    Next
                Catch ex As Exception
                End Try
            Next
            stolb = stolb + 1
        Catch ex As Exception

        End Try
        'Линии готовы
        'ПооперноеГНЕТ

        'Объявляют переменые
        Dim LipSh(1000, 11) As String
        ' Ten category tables, one per kind of material, each 1001 rows by 12 string columns with
        ' a count of used rows beside it. The first-entry lookup below writes catalog column 2 to
        ' index 0, the name from catalog column 1 to 1, catalog column 11 to 2, the unit to 3, the
        ' summed quantity to 4, catalog column 5 times 1000 to 5, catalog column 12 to 6 and the
        ' section value to 10. An append past row 1000 throws, and the support row's Try swallows
        ' it.
        Dim NumLipSh As Integer = 0

        Dim ArmaturaSh(1000, 11) As String
        Dim NumArmaturaSh As Integer = 0

        Dim MetKonstrSh(1000, 11) As String
        Dim NumMetKonstrSh As Integer = 0

        Dim DerevoSh(1000, 11) As String
        Dim NumDerevoSh As Integer = 0

        Dim IzolSh(1000, 11) As String
        Dim NumIzolSh As Integer = 0

        Dim MateialSh(1000, 11) As String
        Dim NumMateialSh As Integer = 0

        Dim KrepljaniaSh(1000, 11) As String
        Dim NumKrepljaniaSh As Integer = 0

        Dim DerevObrabSh(1000, 11) As String
        Dim NumDerevObrabSh As Integer = 0

        Dim KrepDetSh(1000, 11) As String
        Dim NumKrepDetSh As Integer = 0

        Dim ProchieSh(1000, 11) As String
        Dim NumProchieSh As Integer = 0
        'Переменные объявленны

        Try
            ' First pass over the support rows. Column 2 is the count multiplied into every
            ' quantity; rows where it is "0" or empty are skipped. Column 5 lists the support's
            ' own items and column 7 their sections. The per-row Try means a malformed row is
            ' dropped from the tables while other rows still count.
            For i = 0 To DataGridView2.Rows.Count - 1
                If DataGridView2(2, i).Value <> "0" And DataGridView2(2, i).Value <> "" Then

                    Try
                        ' Column 5 must contain a "*"; otherwise IndexOf gives -1, Substring
                        ' throws, and the whole row is dropped. Only the first "*" becomes a
                        ' space, so the first entry's name is two fields joined by a space. The
                        ' rest is read as triples of name, quantity and a third field that this
                        ' method does not read.
                        Dim RazdeliStrSh As String = DataGridView2(5, i).Value
                        Dim RStr As String = RazdeliStrSh.Substring(0, RazdeliStrSh.IndexOf("*")) & " " & RazdeliStrSh.Substring(RazdeliStrSh.IndexOf("*") + 1, RazdeliStrSh.Length - RazdeliStrSh.IndexOf("*") - 1)

                        Dim RStrMass() As String = RStr.Split("*")
                        ' The entry count is the piece count divided by 3, converted to Integer
                        ' with rounding. Seven pieces give 2.33, so 2 entries; eight pieces give
                        ' 2.67, so 3 entries.
                        Dim stoSh As Integer = RStrMass.Length / 3

                        ' Column 7 gives one "*"-separated section name per entry. It is used only
                        ' when its piece count equals the entry count; otherwise the section falls
                        ' back as described for the later entries.
                        Dim PraSh() As String = DataGridView2(7, i).Value.ToString.Split("*")


                        For j As Integer = 0 To stoSh - 1
                            ' The first entry is looked up in catalog DataGridView4 by column 1
                            ' and column 11 joined with a space. It is added directly to one of
                            ' four tables chosen by catalog column 10, while later entries go
                            ' through PZapolnenie1. A first entry with no catalog match, or whose
                            ' category is none of those four, adds nothing. This path has no
                            ' "!Раздел отсутствует" fallback, so its section may stay empty.
                            If j = 0 Then
                                Try
                                    For ij = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                        If (Первоначальная_База.DataGridView4(1, ij).Value + " " + Первоначальная_База.DataGridView4(11, ij).Value =
RStrMass(j * 3)) Then

                                            Dim PraSho As String = ""
                                            If PraSh.Length = stoSh Then
                                                Dim PraMpa() As String
                                                Dim PraMpG() As String
                                                ' PRAZDEL and PRAZDELgot are parallel "^" lists. The
                                                ' entry's section name is found in the first, and
                                                ' the value at the same index in the second becomes
                                                ' PraSho. Example: PRAZDEL "A^B", PRAZDELgot "X^Y"
                                                ' and section "B" give "Y"; a name not found gives
                                                ' an empty string.
                                                PraMpa = PRAZDEL.Split("^")
                                                PraMpG = PRAZDELgot.Split("^")
                                                For ijk = 0 To PraMpa.Length - 1
                                                    If PraSh(j) = PraMpa(ijk) Then
                                                        PraSho = PraMpG(ijk)
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                            ' Each of the four category blocks follows the same
                                            ' merge. The first item of an empty table becomes row
                                            ' 0. Otherwise, an existing row with the same name
                                            ' (and the same section when PSORT2 is not "0") gets
                                            ' the quantity added. A new row is appended only after
                                            ' the last row has been checked without a match.
                                            If Первоначальная_База.DataGridView4(10, ij).Value = "Железобетонные элементы" Then
                                                If NumLipSh = 0 Then
                                                    LipSh(NumLipSh, 0) = Первоначальная_База.DataGridView4(2, ij).Value
                                                    LipSh(NumLipSh, 1) = Первоначальная_База.DataGridView4(1, ij).Value
                                                    LipSh(NumLipSh, 2) = Первоначальная_База.DataGridView4(11, ij).Value
                                                    LipSh(NumLipSh, 3) = "шт."
                                                    ' Quantity is the entry's quantity times the support
                                                    ' count from column 2, stored as text; "2" for 3
                                                    ' supports gives "6".
                                                    LipSh(NumLipSh, 4) = RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                    ' An empty catalog column 5 stores "0"; otherwise
                                                    ' the value is multiplied by 1000 and kept with
                                                    ' three decimals, so 0.35 becomes 350.000.
                                                    If Первоначальная_База.DataGridView4(5, ij).Value = "" Or Первоначальная_База.DataGridView4(5, ij).Value = Nothing Then
                                                        LipSh(NumLipSh, 5) = "0"
                                                    Else
                                                        LipSh(NumLipSh, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, ij).Value) * 1000, "0.000")
                                                    End If
                                                    LipSh(NumLipSh, 6) = Первоначальная_База.DataGridView4(12, ij).Value
                                                    LipSh(NumLipSh, 10) = PraSho
                                                    NumLipSh = NumLipSh + 1
                                                Else
                                                    For il = 0 To NumLipSh - 1
                                                        ' PSORT2 = "0" merges by name alone: the same item
                                                        ' from another section sums into the row stored
                                                        ' first and keeps that row's section. Any other
                                                        ' value keeps one row per pair of name and section.
                                                        If PSORT2 = "0" Then
                                                            If LipSh(il, 1) = Первоначальная_База.DataGridView4(1, ij).Value Then
                                                                ' Adding a Double to the stored string converts the
                                                                ' string to a number first, so "4" plus 6 stores
                                                                ' "10".
                                                                LipSh(il, 4) = LipSh(il, 4) + RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If LipSh(il, 1) = Первоначальная_База.DataGridView4(1, ij).Value And LipSh(il, 10) = PraSho Then
                                                                LipSh(il, 4) = LipSh(il, 4) + RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        End If
                                                        ' Reached on the last row only when no earlier row
                                                        ' matched, because a match leaves the loop. With
                                                        ' PSORT2 = "0", a name match on the last row also
                                                        ' leaves before this check, so the section test
                                                        ' matters only in the other mode. The new row goes
                                                        ' at index NumLipSh, which the loop limit, fixed at
                                                        ' the start, never reaches.
                                                        If il = (NumLipSh - 1) And (LipSh(il, 1) <> Первоначальная_База.DataGridView4(1, ij).Value Or LipSh(il, 10) <> PraSho) Then

                                                            LipSh(NumLipSh, 0) = Первоначальная_База.DataGridView4(2, ij).Value
                                                            LipSh(NumLipSh, 1) = Первоначальная_База.DataGridView4(1, ij).Value
                                                            LipSh(NumLipSh, 2) = Первоначальная_База.DataGridView4(11, ij).Value
                                                            LipSh(NumLipSh, 3) = "шт."
                                                            LipSh(NumLipSh, 4) = RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                            If Первоначальная_База.DataGridView4(5, ij).Value = "" Or Первоначальная_База.DataGridView4(5, ij).Value = Nothing Then
                                                                LipSh(NumLipSh, 5) = "0"
                                                            Else
                                                                LipSh(NumLipSh, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, ij).Value) * 1000, "0.000")
                                                            End If
                                                            LipSh(NumLipSh, 6) = Первоначальная_База.DataGridView4(12, ij).Value
                                                            LipSh(NumLipSh, 10) = PraSho

                                                            NumLipSh = NumLipSh + 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            If Первоначальная_База.DataGridView4(10, ij).Value = "Деревянные изделия" Then
                                                If NumDerevoSh = 0 Then
                                                    DerevoSh(NumDerevoSh, 0) = Первоначальная_База.DataGridView4(2, ij).Value
                                                    DerevoSh(NumDerevoSh, 1) = Первоначальная_База.DataGridView4(1, ij).Value
                                                    DerevoSh(NumDerevoSh, 2) = Первоначальная_База.DataGridView4(11, ij).Value
                                                    DerevoSh(NumDerevoSh, 3) = "шт."
                                                    DerevoSh(NumDerevoSh, 4) = RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                    If Первоначальная_База.DataGridView4(5, ij).Value = "" Or Первоначальная_База.DataGridView4(5, ij).Value = Nothing Then
                                                        DerevoSh(NumDerevoSh, 5) = "0"
                                                    Else
                                                        DerevoSh(NumDerevoSh, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, ij).Value) * 1000, "0.000")
                                                    End If

                                                    DerevoSh(NumDerevoSh, 6) = Первоначальная_База.DataGridView4(12, ij).Value
                                                    DerevoSh(NumDerevoSh, 10) = PraSho
                                                    NumDerevoSh = NumDerevoSh + 1
                                                Else
                                                    For il = 0 To NumDerevoSh - 1
                                                        If PSORT2 = "0" Then
                                                            If DerevoSh(il, 1) = Первоначальная_База.DataGridView4(1, ij).Value Then
                                                                DerevoSh(il, 4) = DerevoSh(il, 4) + RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If DerevoSh(il, 1) = Первоначальная_База.DataGridView4(1, ij).Value And DerevoSh(il, 10) = PraSho Then
                                                                DerevoSh(il, 4) = DerevoSh(il, 4) + RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        End If
                                                        ' Example with PSORT2 not "0": rows (N, S1) and (N,
                                                        ' S2) exist and an item N arrives in section S3. It
                                                        ' matches neither, so when il is 1 the section
                                                        ' differs and row 2 is appended with S3.
                                                        If il = (NumDerevoSh - 1) And (DerevoSh(il, 1) <> Первоначальная_База.DataGridView4(1, ij).Value Or DerevoSh(il, 10) <> PraSho) Then
                                                            DerevoSh(NumDerevoSh, 0) = Первоначальная_База.DataGridView4(2, ij).Value
                                                            DerevoSh(NumDerevoSh, 1) = Первоначальная_База.DataGridView4(1, ij).Value
                                                            DerevoSh(NumDerevoSh, 2) = Первоначальная_База.DataGridView4(11, ij).Value
                                                            DerevoSh(NumDerevoSh, 3) = "шт."
                                                            DerevoSh(NumDerevoSh, 4) = RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                            If Первоначальная_База.DataGridView4(5, ij).Value = "" Or Первоначальная_База.DataGridView4(5, ij).Value = Nothing Then
                                                                DerevoSh(NumDerevoSh, 5) = "0"
                                                            Else
                                                                DerevoSh(NumDerevoSh, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, ij).Value) * 1000, "0.000")
                                                            End If

                                                            DerevoSh(NumDerevoSh, 6) = Первоначальная_База.DataGridView4(12, ij).Value
                                                            DerevoSh(NumDerevoSh, 10) = PraSho
                                                            NumDerevoSh = NumDerevoSh + 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            If Первоначальная_База.DataGridView4(10, ij).Value = "Металлические конструкции" Then
                                                If NumMetKonstrSh = 0 Then
                                                    MetKonstrSh(NumMetKonstrSh, 0) = Первоначальная_База.DataGridView4(2, ij).Value
                                                    MetKonstrSh(NumMetKonstrSh, 1) = Первоначальная_База.DataGridView4(1, ij).Value
                                                    MetKonstrSh(NumMetKonstrSh, 2) = Первоначальная_База.DataGridView4(11, ij).Value
                                                    MetKonstrSh(NumMetKonstrSh, 3) = "шт."
                                                    MetKonstrSh(NumMetKonstrSh, 4) = RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                    If Первоначальная_База.DataGridView4(5, ij).Value = "" Or Первоначальная_База.DataGridView4(5, ij).Value = Nothing Then
                                                        MetKonstrSh(NumMetKonstrSh, 5) = "0"
                                                    Else
                                                        MetKonstrSh(NumMetKonstrSh, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, ij).Value) * 1000, "0.000")
                                                    End If


                                                    MetKonstrSh(NumMetKonstrSh, 6) = Первоначальная_База.DataGridView4(12, ij).Value
                                                    MetKonstrSh(NumMetKonstrSh, 10) = PraSho
                                                    NumMetKonstrSh = NumMetKonstrSh + 1
                                                Else
                                                    For il = 0 To NumMetKonstrSh - 1
                                                        If PSORT2 = "0" Then
                                                            If MetKonstrSh(il, 1) = Первоначальная_База.DataGridView4(1, ij).Value Then
                                                                MetKonstrSh(il, 4) = MetKonstrSh(il, 4) + RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If MetKonstrSh(il, 1) = Первоначальная_База.DataGridView4(1, ij).Value And MetKonstrSh(il, 10) = PraSho Then
                                                                MetKonstrSh(il, 4) = MetKonstrSh(il, 4) + RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        End If
                                                        If il = (NumMetKonstrSh - 1) And (MetKonstrSh(il, 1) <> Первоначальная_База.DataGridView4(1, ij).Value Or MetKonstrSh(il, 10) <> PraSho) Then
                                                            MetKonstrSh(NumMetKonstrSh, 0) = Первоначальная_База.DataGridView4(2, ij).Value
                                                            MetKonstrSh(NumMetKonstrSh, 1) = Первоначальная_База.DataGridView4(1, ij).Value
                                                            MetKonstrSh(NumMetKonstrSh, 2) = Первоначальная_База.DataGridView4(11, ij).Value
                                                            MetKonstrSh(NumMetKonstrSh, 3) = "шт."
                                                            MetKonstrSh(NumMetKonstrSh, 4) = RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                            If Первоначальная_База.DataGridView4(5, ij).Value = "" Or Первоначальная_База.DataGridView4(5, ij).Value = Nothing Then
                                                                MetKonstrSh(NumMetKonstrSh, 5) = "0"
                                                            Else
                                                                MetKonstrSh(NumMetKonstrSh, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, ij).Value) * 1000, "0.000")
                                                            End If


                                                            MetKonstrSh(NumMetKonstrSh, 6) = Первоначальная_База.DataGridView4(12, ij).Value
                                                            MetKonstrSh(NumMetKonstrSh, 10) = PraSho
                                                            NumMetKonstrSh = NumMetKonstrSh + 1
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            If Первоначальная_База.DataGridView4(10, ij).Value = "Материалы" Then
                                                If NumMateialSh = 0 Then
                                                    MateialSh(NumMateialSh, 0) = Первоначальная_База.DataGridView4(2, ij).Value
                                                    MateialSh(NumMateialSh, 1) = Первоначальная_База.DataGridView4(1, ij).Value
                                                    MateialSh(NumMateialSh, 2) = Первоначальная_База.DataGridView4(11, ij).Value
                                                    MateialSh(NumMateialSh, 3) = "шт."
                                                    MateialSh(NumMateialSh, 4) = RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                    If Первоначальная_База.DataGridView4(5, ij).Value = "" Or Первоначальная_База.DataGridView4(5, ij).Value = Nothing Then
                                                        MateialSh(NumMateialSh, 5) = "0"
                                                    Else
                                                        MateialSh(NumMateialSh, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, ij).Value) * 1000, "0.000")
                                                    End If

                                                    MateialSh(NumMateialSh, 6) = Первоначальная_База.DataGridView4(12, ij).Value
                                                    MateialSh(NumMateialSh, 10) = PraSho
                                                    NumMateialSh = NumMateialSh + 1
                                                Else
                                                    For il = 0 To NumMateialSh - 1
                                                        If PSORT2 = "0" Then
                                                            If MateialSh(il, 1) = Первоначальная_База.DataGridView4(1, ij).Value Then
                                                                MateialSh(il, 4) = MateialSh(il, 4) + RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If MateialSh(il, 1) = Первоначальная_База.DataGridView4(1, ij).Value And MateialSh(il, 10) = PraSho Then
                                                                MateialSh(il, 4) = MateialSh(il, 4) + RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                                Exit For
                                                            End If
                                                        End If
                                                        If il = (NumMateialSh - 1) And (MateialSh(il, 1) <> Первоначальная_База.DataGridView4(1, ij).Value Or MateialSh(il, 10) <> PraSho) Then
                                                            MateialSh(NumMateialSh, 0) = Первоначальная_База.DataGridView4(2, ij).Value
                                                            MateialSh(NumMateialSh, 1) = Первоначальная_База.DataGridView4(1, ij).Value
                                                            MateialSh(NumMateialSh, 2) = Первоначальная_База.DataGridView4(11, ij).Value
                                                            MateialSh(NumMateialSh, 3) = "шт."
                                                            MateialSh(NumMateialSh, 4) = RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                                            If Первоначальная_База.DataGridView4(5, ij).Value = "" Or Первоначальная_База.DataGridView4(5, ij).Value = Nothing Then
                                                                MateialSh(NumMateialSh, 5) = "0"
                                                            Else
                                                                MateialSh(NumMateialSh, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, ij).Value) * 1000, "0.000")
                                                            End If

                                                            MateialSh(NumMateialSh, 6) = Первоначальная_База.DataGridView4(12, ij).Value
                                                            MateialSh(NumMateialSh, 10) = PraSho
                                                            NumMateialSh = NumMateialSh + 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' Only the first catalog row with a matching key is
                                            ' used, even when its category matched none of the
                                            ' four blocks.
                                            Exit For 'Выход после вставки
                                        End If
                                    Next

                                Catch ex As Exception

                                End Try

                            Else
                                ' Later entries pass on their raw name and their quantity times
                                ' the support count. kv is that product as text, so a zero
                                ' quantity gives "0" and is skipped below.
                                Dim komu1 As String = RStrMass(j * 3 + 0)
                                Dim kv As String = RStrMass(j * 3 + 1) * CDbl(DataGridView2(2, i).Value)
                                Dim PraSho As String = ""
                                ' Section for later entries: the per-entry name from column 7 when
                                ' the piece counts agree. Otherwise, when column 7 is empty, the
                                ' PRAZDELgot value paired with "!Раздел отсутствует". In any other
                                ' case the section stays empty.
                                If PraSh.Length = stoSh Then
                                    Dim PraMpa() As String
                                    Dim PraMpG() As String
                                    PraMpa = PRAZDEL.Split("^")
                                    PraMpG = PRAZDELgot.Split("^")
                                    For ijk = 0 To PraMpa.Length - 1
                                        If PraSh(j) = PraMpa(ijk) Then
                                            PraSho = PraMpG(ijk)
                                            Exit For
                                        End If
                                    Next
                                ElseIf DataGridView2(7, i).Value = "" Then
                                    Dim PraMpa() As String
                                    Dim PraMpG() As String
                                    PraMpa = PRAZDEL.Split("^")
                                    PraMpG = PRAZDELgot.Split("^")
                                    For ijk = 0 To PraMpa.Length - 1
                                        If PraMpa(ijk) = "!Раздел отсутствует" Then
                                            PraSho = PraMpG(ijk)
                                            Exit For
                                        End If
                                    Next
                                End If
                                If kv <> "0" Then
                                    ' PZapolnenie1 receives the section, name and quantity
                                    ' together with every table and its count. Before PVIVOD100
                                    ' runs, it is the only step in this method through which
                                    ' ArmaturaSh, IzolSh, KrepljaniaSh, DerevObrabSh, KrepDetSh
                                    ' and ProchieSh can receive rows.
                                    PZapolnenie1(PraSho, komu1, kv, LipSh, NumLipSh, ArmaturaSh, NumArmaturaSh, MetKonstrSh, NumMetKonstrSh, IzolSh, NumIzolSh, MateialSh, NumMateialSh, KrepljaniaSh, NumKrepljaniaSh, DerevObrabSh, NumDerevObrabSh, DerevoSh, NumDerevoSh, KrepDetSh, NumKrepDetSh, ProchieSh, NumProchieSh)
                                End If
                            End If

                        Next
                    Catch ex As Exception
                    End Try
                End If
            Next
        Catch ex As Exception

        End Try
        Try
            ' Second pass, for items installed per line. Column 6 holds line groups separated by
            ' "#". Each group is made of "^"-separated parts of the form multiplier*label followed
            ' by triples of name, quantity and a third field. The line number in the section label
            ' is the group's position plus one.
            For i = 0 To DataGridView2.Rows.Count - 1
                If DataGridView2(2, i).Value <> "0" And DataGridView2(2, i).Value <> "" Then
                    Dim PoLin() As String = Convert.ToString(DataGridView2(6, i).Value).Split("#")
                    For ij = 0 To PoLin.Length - 1
                        Dim PoLin2() As String = PoLin(ij).Split("^")
                        For ijj = 0 To PoLin2.Length - 1
                            Dim PoLin3() As String = PoLin2(ijj).Split("*")
                            ' Parts with a zero or empty multiplier contribute nothing.
                            If PoLin3(0) <> "0" And PoLin3(0) <> "" Then
                                Try
                                    ' Dropping everything up to the first "*" leaves the label at
                                    ' index 0 followed by triples, so the entry count is (pieces -
                                    ' 1) / 3 with rounding. Example: part "2*L*N*3*x" leaves
                                    ' "L*N*3*x", which is 4 pieces and one entry with name N and
                                    ' quantity 3.
                                    Dim GetStr As String = PoLin2(ijj).Remove(0, PoLin2(ijj).IndexOf("*") + 1)
                                    Dim GetStrSplit() As String = GetStr.Split("*")
                                    Dim GetStroCount As Integer = (GetStrSplit.Length - 1) / 3
                                    For ind = 0 To GetStroCount - 1

                                        Dim komu As String = GetStrSplit(ind * 3 + 1)
                                        ' Quantity is the entry quantity times the support count
                                        ' times the part's multiplier; with 5 supports that
                                        ' example gives 3 times 5 times 2 = 30. Zero results are
                                        ' not filtered here, unlike in the first pass.
                                        Dim kvmu As String = GetStrSplit(ind * 3 + 2) * CDbl(DataGridView2(2, i).Value) * PoLin3(0)
                                        ' The section label is the part's label plus the line
                                        ' number, e.g. "L - линия №1" for the first "#" group. It
                                        ' is replaced by the paired PRAZDELgot value only when
                                        ' PRAZDEL holds that exact text; otherwise the raw label
                                        ' serves as the section.
                                        Dim gdeM As String = PoLin3(1) & " - линия №" & ij + 1

                                        Dim PraMpa() As String
                                        Dim PraMpG() As String
                                        PraMpa = PRAZDEL.Split("^")
                                        PraMpG = PRAZDELgot.Split("^")
                                        For ijk = 0 To PraMpa.Length - 1
                                            If gdeM = PraMpa(ijk) Then
                                                gdeM = PraMpG(ijk)
                                                Exit For
                                            End If
                                        Next


                                        PZapolnenie1(gdeM, komu, kvmu, LipSh, NumLipSh, ArmaturaSh, NumArmaturaSh,
                      MetKonstrSh, NumMetKonstrSh, IzolSh, NumIzolSh, MateialSh, NumMateialSh,
                      KrepljaniaSh, NumKrepljaniaSh, DerevObrabSh, NumDerevObrabSh, DerevoSh, NumDerevoSh, KrepDetSh, NumKrepDetSh, ProchieSh, NumProchieSh)
                                    Next


                                Catch ex As Exception

                                End Try
                            End If

                        Next
                    Next
                End If
            Next
        Catch ex As Exception

        End Try
        'Поопорное готово
        Try
            Try
                ' PVIVOD100 gets the section number (2 after a completed cable block) and all ten
                ' tables with their counts. The matching further below compares the Tag of column
                ' 1 with section values, so an item row is found only if its Tag holds the same
                ' value as the section it was collected under.
                PVIVOD100(stolb, LipSh, NumLipSh, ArmaturaSh, NumArmaturaSh, MetKonstrSh, NumMetKonstrSh, IzolSh, NumIzolSh, MateialSh, NumMateialSh, KrepljaniaSh, NumKrepljaniaSh, DerevObrabSh, NumDerevObrabSh, DerevoSh, NumDerevoSh, KrepDetSh, NumKrepDetSh, ProchieSh, NumProchieSh)
            Catch ex As Exception

            End Try
            Try
                ' Removes trailing zeros after a decimal separator in columns 5 and 6 of every
                ' row, e.g. "1.250" becomes "1.25" and "350.000" becomes "350". Values without ","
                ' or "." are left alone, so "100" keeps its zeros. Both separators are checked
                ' because Format output follows the current culture.
                For ii As Integer = 0 To DataGridView500.Rows.Count - 1
                    Dim dva_tchk As String = DataGridView500(5, ii).Value
                    ' For strings, Visual Basic treats Nothing and "" as equal, so this test
                    ' passes exactly for non-empty text.
                    If dva_tchk <> Nothing Or dva_tchk <> "" Then
                        If dva_tchk.Contains(",") Or dva_tchk.Contains(".") Then
                            For jd As Integer = dva_tchk.Length - 1 To 0 Step -1
                                If dva_tchk(jd) = "0" Then
                                    dva_tchk = dva_tchk.Substring(0, dva_tchk.Length - 1)
                                    ' After the last character is cut, jd is reset to the new
                                    ' length, and the loop's Step -1 then moves it to the new last
                                    ' index. The scan therefore always continues from the new end.
                                    jd = dva_tchk.Length
                                ElseIf dva_tchk(jd) = "," Or dva_tchk(jd) = "." Then
                                    dva_tchk = dva_tchk.Substring(0, dva_tchk.Length - 1)
                                    Exit For
                                Else
                                    Exit For
                                End If
                            Next
                            DataGridView500(5, ii).Value = dva_tchk
                        End If
                    End If

                    dva_tchk = DataGridView500(6, ii).Value
                    If dva_tchk <> Nothing Or dva_tchk <> "" Then
                        If dva_tchk.Contains(",") Or dva_tchk.Contains(".") Then
                            For jd As Integer = dva_tchk.Length - 1 To 0 Step -1
                                If dva_tchk(jd) = "0" Then
                                    dva_tchk = dva_tchk.Substring(0, dva_tchk.Length - 1)
                                    jd = dva_tchk.Length
                                ElseIf dva_tchk(jd) = "," Or dva_tchk(jd) = "." Then
                                    dva_tchk = dva_tchk.Substring(0, dva_tchk.Length - 1)
                                    Exit For
                                Else
                                    Exit For
                                End If
                            Next
                            DataGridView500(6, ii).Value = dva_tchk
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            Try
                ' Column 11 is shown only when at least one row has text in column 10; otherwise
                ' it stays hidden.
                DataGridView500.Columns(11).Visible = False
                For ij = 0 To DataGridView500.Rows.Count - 1
                    If DataGridView500(10, ij).Value <> "" And DataGridView500(10, ij).Value <> Nothing Then
                        DataGridView500.Columns(11).Visible = True
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            Try
                ' Third pass: appends one column per support row that has a non-zero count and a
                ' non-empty, non-"0" column 5 or column 6. The column header is the support's name
                ' from column 0, and its header-row cell shows the support count. The fill steps
                ' below require the same column 5 or column 6 condition, so they always write into
                ' the column just added for this row, found as the last column.
                For i = 0 To DataGridView2.Rows.Count - 1
                    If DataGridView2(2, i).Value <> "0" And DataGridView2(2, i).Value <> "" Then

                        Try
                            Dim RazdeliStrSh As String = DataGridView2(5, i).Value
                            If ((DataGridView2(5, i).Value <> "" And DataGridView2(5, i).Value <> "0" And DataGridView2(5, i).Value <> Nothing) Or (DataGridView2(6, i).Value <> "" And DataGridView2(6, i).Value <> "0" And DataGridView2(6, i).Value <> Nothing)) Then

                                ' The column has a fixed 100-pixel width, no sorting or resizing,
                                ' and a light themed background. Its count cell in row 0 uses the
                                ' darker header colors and is read-only.
                                Dim cellcol As New DataGridViewTextBoxColumn
                                With cellcol
                                    .HeaderText = DataGridView2(0, i).Value
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Resizable = DataGridViewTriState.False
                                    .Width = 100
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    .DividerWidth = 1
                                    If Первоначальная.STILLEPRPO = 0 Then .DefaultCellStyle.BackColor = Color.FromArgb(192, 255, 192)
                                    If Первоначальная.STILLEPRPO = 1 Then .DefaultCellStyle.BackColor = Color.FromArgb(224, 224, 224)
                                    If Первоначальная.STILLEPRPO = 2 Then .DefaultCellStyle.BackColor = Color.MistyRose
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With
                                DataGridView500.Columns.Insert(DataGridView500.ColumnCount, cellcol)
                                DataGridView500(DataGridView500.ColumnCount - 1, 0).Value = DataGridView2(2, i).Value
                                If Первоначальная.STILLEPRPO = 0 Then DataGridView500(DataGridView500.ColumnCount - 1, 0).Style.BackColor = Color.Green
                                If Первоначальная.STILLEPRPO = 1 Then DataGridView500(DataGridView500.ColumnCount - 1, 0).Style.BackColor = Color.FromArgb(64, 64, 64)
                                If Первоначальная.STILLEPRPO = 2 Then DataGridView500(DataGridView500.ColumnCount - 1, 0).Style.BackColor = Color.Maroon
                                DataGridView500(DataGridView500.ColumnCount - 1, 0).Style.ForeColor = Color.White
                                DataGridView500(DataGridView500.ColumnCount - 1, 0).ReadOnly = True
                            End If
                            Try
                                If DataGridView2(5, i).Value <> "" And DataGridView2(5, i).Value <> "0" And DataGridView2(5, i).Value <> Nothing Then
                                    ' Same parse as in the first pass: the first "*" becomes a
                                    ' space, then come triples of name and quantity. Here the
                                    ' quantity is written as it stands, for one support, without
                                    ' multiplying by the count.
                                    Dim NewNewStr As String = RazdeliStrSh.Substring(0, RazdeliStrSh.IndexOf("*")) & " " & RazdeliStrSh.Substring(RazdeliStrSh.IndexOf("*") + 1, RazdeliStrSh.Length - RazdeliStrSh.IndexOf("*") - 1)
                                    Dim NewNewStr2() As String = NewNewStr.Split("*")
                                    Dim stoTr As Integer = NewNewStr2.Length / 3
                                    Dim PraSh() As String = DataGridView2(7, i).Value.ToString.Split("*")
                                    For ij As Integer = 0 To stoTr - 1
                                        Dim OnOn As String = NewNewStr2(ij * 3 + 0)
                                        Dim Onk As String = NewNewStr2(ij * 3 + 1)
                                        Dim PraSho As String = ""
                                        ' The section is chosen as for the later entries of the
                                        ' first pass, but here this rule applies to every entry,
                                        ' including the first.
                                        If PraSh.Length = stoTr Then
                                            Dim PraMpa() As String
                                            Dim PraMpG() As String
                                            PraMpa = PRAZDEL.Split("^")
                                            PraMpG = PRAZDELgot.Split("^")
                                            For ijk = 0 To PraMpa.Length - 1
                                                If PraSh(ij) = PraMpa(ijk) Then
                                                    PraSho = PraMpG(ijk)
                                                    Exit For
                                                End If
                                            Next
                                        ElseIf DataGridView2(7, i).Value = "" Then
                                            Dim PraMpa() As String
                                            Dim PraMpG() As String
                                            PraMpa = PRAZDEL.Split("^")
                                            PraMpG = PRAZDELgot.Split("^")
                                            For ijk = 0 To PraMpa.Length - 1
                                                If PraMpa(ijk) = "!Раздел отсутствует" Then
                                                    PraSho = PraMpG(ijk)
                                                    Exit For
                                                End If
                                            Next
                                        End If


                                        ' Item rows start at 1 to skip the header. A row's key is
                                        ' column 2, a space and column 3, or column 1, a space and
                                        ' column 3 when column 2 is empty. The Tag of column 1
                                        ' must also equal the entry's section. Only the first such
                                        ' row receives the value, which replaces whatever the cell
                                        ' held.
                                        For ii As Integer = 1 To DataGridView500.Rows.Count - 1
                                            If DataGridView500(2, ii).Value <> "" Then
                                                If ((DataGridView500(2, ii).Value + " " + DataGridView500(3, ii).Value = OnOn) And (DataGridView500(1, ii).Tag = PraSho)) Then
                                                    DataGridView500(DataGridView500.ColumnCount - 1, ii).Value = Onk
                                                    Exit For
                                                End If
                                            Else
                                                If ((DataGridView500(1, ii).Value + " " + DataGridView500(3, ii).Value = OnOn) And (DataGridView500(1, ii).Tag = PraSho)) Then
                                                    DataGridView500(DataGridView500.ColumnCount - 1, ii).Value = Onk
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    Next
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                If DataGridView2(6, i).Value <> "" And DataGridView2(6, i).Value <> "0" And DataGridView2(6, i).Value <> Nothing Then
                                    Dim PoLin() As String = DataGridView2(6, i).Value.Split("#")
                                    For ij = 0 To PoLin.Length - 1
                                        Dim PoLin2() As String = PoLin(ij).Split("^")
                                        For ijj = 0 To PoLin2.Length - 1
                                            Dim PoLin3() As String = PoLin2(ijj).Split("*")
                                            If PoLin3(0) <> "0" And PoLin3(0) <> "" Then
                                                Try
                                                    Dim GetStr As String = PoLin2(ijj).Remove(0, PoLin2(ijj).IndexOf("*") + 1)
                                                    Dim GetStrSplit() As String = GetStr.Split("*")
                                                    Dim GetStroCount As Integer = (GetStrSplit.Length - 1) / 3
                                                    For ind = 0 To GetStroCount - 1
                                                        Dim OnOn As String = GetStrSplit(ind * 3 + 1)
                                                        ' Per-line quantity is multiplied by the support
                                                        ' count and by the part multiplier, as in the second
                                                        ' pass.
                                                        Dim Onk As String = GetStrSplit(ind * 3 + 2) * CDbl(DataGridView2(2, i).Value) * PoLin3(0)
                                                        Dim gdeM As String = PoLin3(1) & " - линия №" & ij + 1
                                                        Dim PraMpa() As String
                                                        Dim PraMpG() As String
                                                        PraMpa = PRAZDEL.Split("^")
                                                        PraMpG = PRAZDELgot.Split("^")
                                                        For ijk = 0 To PraMpa.Length - 1
                                                            If gdeM = PraMpa(ijk) Then
                                                                gdeM = PraMpG(ijk)
                                                                Exit For
                                                            End If
                                                        Next
                                                        For ii As Integer = 1 To DataGridView500.Rows.Count - 1
                                                            If DataGridView500(2, ii).Value <> "" Then
                                                                If ((DataGridView500(2, ii).Value + " " + DataGridView500(3, ii).Value = OnOn) And (DataGridView500(1, ii).Tag = gdeM)) Then

                                                                    ' Unlike the column 5 entries, line entries add up:
                                                                    ' an empty cell takes the value, and a filled one
                                                                    ' gets the sum, e.g. "4" and "6" give "10". Values
                                                                    ' written earlier into this column by the column 5
                                                                    ' step are included in that sum.
                                                                    If DataGridView500(DataGridView500.ColumnCount - 1, ii).Value = "" Or DataGridView500(DataGridView500.ColumnCount - 1, ii).Value = Nothing Then
                                                                        DataGridView500(DataGridView500.ColumnCount - 1, ii).Value = Onk
                                                                    Else
                                                                        DataGridView500(DataGridView500.ColumnCount - 1, ii).Value = CStr(CDbl(DataGridView500(DataGridView500.ColumnCount - 1, ii).Value) + CDbl(Onk))
                                                                    End If

                                                                    Exit For
                                                                End If
                                                            Else
                                                                If ((DataGridView500(1, ii).Value + " " + DataGridView500(3, ii).Value = OnOn) And (DataGridView500(1, ii).Tag = gdeM)) Then

                                                                    If DataGridView500(DataGridView500.ColumnCount - 1, ii).Value = "" Or DataGridView500(DataGridView500.ColumnCount - 1, ii).Value = Nothing Then
                                                                        DataGridView500(DataGridView500.ColumnCount - 1, ii).Value = Onk
                                                                    Else
                                                                        DataGridView500(DataGridView500.ColumnCount - 1, ii).Value = CStr(CDbl(DataGridView500(DataGridView500.ColumnCount - 1, ii).Value) + CDbl(Onk))
                                                                    End If

                                                                    Exit For
                                                                End If
                                                            End If
                                                        Next
                                                    Next
                                                Catch ex As Exception

                                                End Try
                                            End If

                                        Next
                                    Next
                                End If
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try
                    End If

                Next
            Catch ex As Exception

            End Try
            ' The grid is shown again only after all rows, columns and values are in place, with
            ' nothing selected.
            DataGridView500.Visible = True
            DataGridView500.CurrentCell = Nothing
            DataGridView500.ClearSelection()
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim FormToast2 As ToastForm = New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!")
                FormToast2.Height = rng.Next(100, 100)
                FormToast2.Show()
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try
    End Sub
End Class

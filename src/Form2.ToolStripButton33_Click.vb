' Builds a materials specification in DataGridView130 when ToolStripButton33 is clicked, using the
' rows of DataGridView100, the wires in DataGridView101 and the catalogues on Первоначальная_База.
' After a confirmation it rebuilds the header row and writes the wires straight into the grid as
' section 1, with the stock percentage added. It then parses the packed text of each selected
' DataGridView100 row into per-category string arrays, either directly or through Zapolnenie1, and
' passes those arrays and their counters to VIVOD2. Afterwards it trims trailing zeros and appends
' one column per row that carries item data. Section labels are translated through the parallel
' "^" lists RAZDEL and RAZDELgot, and the stages run inside Try blocks with empty Catch clauses.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of stages matters. The wire rows are written directly to DataGridView130 before
    ''' the arrays go to VIVOD2, and the per-column amounts are filled last by searching the rows
    ''' that exist by then, so an item has to be in the grid before a column can receive its amount.
    ''' The two input checks and the confirmation are the only Exit Sub statements; once past them,
    ''' the method runs to its end even when single stages fail.
    ''' </summary>
    Private Sub ToolStripButton33_Click(sender As Object, e As EventArgs) Handles ToolStripButton33.Click 'формирование изделий

        ' QQQ is the running section number. The wire section is titled "1" and its rows are
        ' numbered "1.u". QQQ is then raised to 2 and passed to VIVOD2. If the wire stage throws
        ' before the increment, QQQ reaches VIVOD2 still as 1.
        Dim QQQ = 1

        ' The checks and the prompt come before the reset below, so leaving here keeps the
        ' previous specification.
        If DataGridView100.RowCount = 0 Then
            ' With no rows in DataGridView100 there is nothing to collect, so the method stops
            ' before it shows the confirmation prompt.
            MsgBox("Выполните расчет!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        If Not IsNumeric(TextBox19.Text) Then
            ' TextBox19 holds the stock percentage that every wire quantity below is multiplied
            ' by. Testing it here keeps the later CDbl(TextBox19.Text) calls from throwing inside
            ' their empty Catch blocks, which would leave the quantity cells empty without any
            ' message.
            MsgBox("Неверное значение запаса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If

        Dim message As String
        Dim caption As String
        Dim style As MsgBoxStyle
        message = "Вы уверены, что хотите СФОРМИРОВАТЬ спецификацию?"     ' Define message.
        style = MsgBoxStyle.YesNoCancel     ' Define buttons.
        caption = "Сообщение"       ' Define title.
        ' Display message.
        Dim res As MsgBoxResult = MsgBox(message, style + vbQuestion + TopMostMsg, caption)
        ' With YesNoCancel as the style, only a Yes answer gets past this test and on to the
        ' rebuild.
        If res = vbNo Or res = vbCancel Or res = vbAbort Or res = vbIgnore Then
            Exit Sub
        End If

        ' ToolStripButton75 is hidden here, and nothing later in this method shows it again.
        ToolStripButton75.Visible = False

        'регенерация
        Try
            ' Clearing the rows drops the previous specification but keeps the columns; the
            ' columns past index 12 are removed further down. Both grids stay hidden while the
            ' rows are rebuilt, and DataGridView130 becomes visible again only at the end of the
            ' method.
            DataGridView130.Rows.Clear()
            DataGridView130.Visible = False
            DataGridView13.Visible = False

            ' The first added row is row 0, the header. Column 1 carries the label, and each
            ' column appended later writes the DataGridView100 column 2 value of its row into this
            ' row. Freezing row 0 keeps it in view when the grid scrolls.
            DataGridView130.Rows.Add()
            DataGridView130(1, DataGridView130.Rows.Count - 1).Value = "Номер опоры:"
            DataGridView130.Rows(0).Frozen = True 'таблица спецификации
            ' Every cell of the header row is coloured by the theme index
            ' Первоначальная.STILLEPRPO: 0 gives green, 1 dark grey (64, 64, 64) and 2 maroon. Any
            ' other value leaves the default colour. The appended columns repeat the same
            ' three-way choice for their own header cells.
            For b As Integer = 0 To DataGridView130.ColumnCount - 1
                If Первоначальная.STILLEPRPO = 0 Then

                    DataGridView130(b, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Green
                End If
                If Первоначальная.STILLEPRPO = 1 Then

                    DataGridView130(b, DataGridView130.Rows.Count - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                End If
                If Первоначальная.STILLEPRPO = 2 Then

                    DataGridView130(b, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Maroon
                End If
            Next

            DataGridView130(1, DataGridView130.Rows.Count - 1).Style.ForeColor = Color.White
            DataGridView130(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.BottomRight


            DataGridView130(8, DataGridView130.RowCount - 1).Value = DBNull.Value
            DataGridView130(12, DataGridView130.RowCount - 1).Value = DBNull.Value
            ' Every column from index 13 up is removed, and this includes the columns the per-row
            ' stage at the end appended on the previous run. The loop runs from the last index
            ' downwards, so each RemoveAt leaves the indices still to be visited unchanged.
            ' Columns 0 to 12 remain, and the fixed column numbers used throughout the method rely
            ' on that.
            For c As Integer = DataGridView130.ColumnCount - 1 To 13 Step -1
                DataGridView130.Columns.RemoveAt(c)
            Next

            'строка разделов
            DataGridView130(11, 0).Value = DBNull.Value
            DataGridView130.ClearSelection()

            ' These toolbar items are hidden while the grid is rebuilt. ToolStripButton20,
            ' ToolStripSeparator27 and ToolStripButton45 are shown again at the end;
            ' ToolStripButton26 and separators 12, 9 and 8 stay hidden after this method.
            ToolStripButton26.Visible = False
            ToolStripSeparator12.Visible = False

            ToolStripButton20.Visible = False
            ToolStripSeparator9.Visible = False

            ToolStripButton19.Visible = False
            ToolStripSeparator8.Visible = False

            ToolStripButton18.Visible = False
            ToolStripSeparator27.Visible = False

            ToolStripButton45.Visible = False

        Catch ex As Exception

        End Try

        'регенерация

        Me.ToolStripButton74.Visible = True

        'заполняем таблицу кабельно-пороводниковой продукции абонентские ответвления
        Try
            ' u numbers the wire rows inside section 1, so the first appended wire row is "1.1"
            ' and the next is "1.2". It grows only when a row is appended, not when a length is
            ' added to a row that already exists.
            Dim u As Integer = 1
            Try
                ' Row 1 is the title row of section 1, painted yellow and centred. Because row 0
                ' and this row exist before any wire is processed, the row scans below have at
                ' least two rows to walk through.
                DataGridView130.Rows.Add()
                DataGridView130(0, DataGridView130.Rows.Count - 1).Value = "1"
                DataGridView130(1, DataGridView130.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                DataGridView130(1, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView130(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView130(8, DataGridView130.RowCount - 1).Value = DBNull.Value
                DataGridView130(11, DataGridView130.RowCount - 1).Value = DBNull.Value

            Catch ex As Exception

            End Try

            'заполняем основные провода
            For i = 0 To DataGridView101.Rows.Count - 1
                ' A wire row is used only when its column 0 checkbox is ticked and its column 1
                ' cell is not painted yellow. The same tick-and-colour test selects the
                ' DataGridView100 rows in the later stages.
                If DataGridView101(1, i).Style.BackColor <> Color.Yellow And DataGridView101(0, i).Value = True Then
                    Try
                        ' Each wire is looked up in catalogue DataGridView5. The first matching
                        ' catalogue row is used, and the Exit For after the row scan ends the
                        ' catalogue loop. When the last catalogue row is reached without a match,
                        ' the ElseIf branch treats the wire as one that is not in the catalogue.
                        For v = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            ' A wire matches a catalogue row when catalogue columns 1 and 2,
                            ' joined by a space, equal its name, and catalogue column 7 equals its
                            ' column 4. A Nothing cell in those columns reads as an empty string.
                            If Convert.ToString(Первоначальная_База.DataGridView5(1, v).Value) + " " + Convert.ToString(Первоначальная_База.DataGridView5(2, v).Value) = DataGridView101(1, i).Value And Convert.ToString(Первоначальная_База.DataGridView5(7, v).Value) = DataGridView101(4, i).Value Then

                                ' DataGridView130 is searched for a row whose column 2 already
                                ' holds this wire's name. A hit adds the new length to that row.
                                ' Reaching the last row without a hit appends a new row. Rows are
                                ' compared on column 2 alone, so checked wires with the same name
                                ' share a single row.
                                For s = 0 To DataGridView130.Rows.Count - 1
                                    If DataGridView130(2, s).Value = DataGridView101(1, i).Value Then
                                        Try
                                            ' The length plus the percentage in TextBox19 is added
                                            ' to the current total, and the result is rounded to
                                            ' whole metres each time: 255 already present plus 100
                                            ' m at 2 % gives 357.
                                            DataGridView130(5, s).Value = Format(CDbl(DataGridView130(5, s).Value) + CDbl((CDbl(DataGridView101(2, i).Value)) * (1 + CDbl(TextBox19.Text) / 100)), "0")

                                        Catch ex As Exception

                                        End Try
                                        ' After the length is added to an existing row, the scan
                                        ' stops, so no second row is appended for this wire.
                                        Exit For
                                    ElseIf s = DataGridView130.Rows.Count - 1 Then

                                        ' The For bound was fixed when the row scan started, so
                                        ' the row appended here is not visited again in this pass,
                                        ' and the scan ends right after it.
                                        DataGridView130.Rows.Add()
                                        ' The item number joins the section and the counter: QQQ 1
                                        ' and u 3 give "1.3". Column 1 takes catalogue column 5,
                                        ' column 2 the wire name as typed in DataGridView101, and
                                        ' column 3 catalogue column 7, the value that was matched
                                        ' against wire column 4.
                                        DataGridView130(0, DataGridView130.Rows.Count - 1).Value = QQQ & "." & u
                                        DataGridView130(1, DataGridView130.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(5, v).Value.ToString 'провод марка
                                        DataGridView130(2, DataGridView130.Rows.Count - 1).Value = DataGridView101(1, i).Value 'провод марка

                                        DataGridView130(3, DataGridView130.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, v).Value.ToString 'провод сечение

                                        DataGridView130(4, DataGridView130.Rows.Count - 1).Value = "м" 'единицы измерения


                                        Try
                                            ' Example: 250 m with TextBox19 = 2 gives 255.
                                            DataGridView130(5, DataGridView130.Rows.Count - 1).Value = Format(CDbl(DataGridView101(2, i).Value) * (1 + CDbl(TextBox19.Text) / 100), "0")

                                        Catch ex As Exception


                                        End Try

                                        Try
                                            ' Column 6 is catalogue column 4 divided by 1000 and
                                            ' kept with three decimals, so 385 becomes "0.385";
                                            ' the decimal separator follows the current culture. A
                                            ' value that is not numeric leaves column 6 empty
                                            ' through the empty Catch.
                                            DataGridView130(6, DataGridView130.Rows.Count - 1).Value = Format(CDbl(Первоначальная_База.DataGridView5(4, v).Value.ToString) / 1000, "0.000") 'масса
                                        Catch ex As Exception

                                        End Try
                                        ' Column 7 copies catalogue column 16 as text. An
                                        ' exception on this line, or on the column 5 copy above,
                                        ' is caught by the Try around the catalogue scan, so work
                                        ' on this wire ends there with u not incremented and the
                                        ' new row only partly filled.
                                        DataGridView130(7, DataGridView130.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(16, v).Value.ToString 'вт ч на единицу
                                        DataGridView130(11, DataGridView130.RowCount - 1).Value = DBNull.Value
                                        u = u + 1
                                    End If

                                Next
                                Exit For

                            ElseIf v = Первоначальная_База.DataGridView5.Rows.Count - 1 Then

                                ' With no catalogue match, the row gets only the name, unit and
                                ' quantity. A row already listed under the same name gets the
                                ' length added instead. An empty catalogue adds nothing at all.
                                Dim s As Integer = 0
                                Do While s < DataGridView130.Rows.Count AndAlso DataGridView130(2, s).Value <> DataGridView101(1, i).Value
                                    s += 1
                                Loop
                                ' s equal to Rows.Count means that no row carries this name. On a
                                ' hit, the quantity is updated and the Exit For leaves the
                                ' catalogue loop, so no row is appended for the wire.
                                If s < DataGridView130.Rows.Count Then
                                    Try
                                        DataGridView130(5, s).Value = Format(CDbl(DataGridView130(5, s).Value) + CDbl((CDbl(DataGridView101(2, i).Value)) * (1 + CDbl(TextBox19.Text) / 100)), "0")
                                    Catch ex As Exception

                                    End Try
                                    Exit For
                                End If
                                ' The row is numbered the same way as a catalogued row, for
                                ' example "1.4" after three earlier wire rows. Columns 1, 3, 6 and
                                ' 7 stay empty.
                                DataGridView130.Rows.Add()
                                DataGridView130(0, DataGridView130.Rows.Count - 1).Value = QQQ & "." & u
                                DataGridView130(2, DataGridView130.Rows.Count - 1).Value = DataGridView101(1, i).Value
                                DataGridView130(4, DataGridView130.Rows.Count - 1).Value = "м" 'единицы измерения


                                Try
                                    DataGridView130(5, DataGridView130.Rows.Count - 1).Value = Format(CDbl(DataGridView101(2, i).Value) * (1 + CDbl(TextBox19.Text) / 100), "0")

                                Catch ex As Exception

                                End Try
                                DataGridView130(11, DataGridView130.RowCount - 1).Value = DBNull.Value
                                u = u + 1
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If
            Next
            'заполняем основные провода
            QQQ = QQQ + 1
        Catch ex As Exception

        End Try

        ' Each MASSIVn array is paired with a counter that gives its next free row; each array
        ' holds one category of aggregated items, 1001 rows by 13 string columns. The columns
        ' written here are 0 (catalogue column 2), 1 (catalogue column 1), 2 (catalogue column
        ' 11), 3 (the unit), 4 (the quantity), 5 (the weight), 6 (catalogue column 12) and 10 (the
        ' section). A row past index 1000 would throw, and the Catch around the current parse
        ' absorbs that.
        Dim MASSIV(1000, 12) As String 'Раздел	Наименование	Ед изм	Кол-во	Вес ед	Коэфф	Суммарная масса	Суммарный коэфф
        Dim j = 0
        ' Only MASSIV, MASSIV3, MASSIV4 and MASSIV8 are written directly in this method. The other
        ' arrays, and their counters, are passed on to Zapolnenie1 and VIVOD2 unchanged.
        Dim MASSIV2(1000, 12) As String
        Dim j2 = 0
        Dim MASSIV4(1000, 12) As String
        Dim j4 = 0
        Dim MASSIV3(1000, 12) As String
        Dim j3 = 0
        Dim MASSIV5(1000, 12) As String
        Dim j5 = 0
        Dim MASSIV8(1000, 12) As String
        Dim j8 = 0
        Dim MASSIV6(1000, 12) As String
        Dim j6 = 0
        Dim MASSIV7(1000, 12) As String
        Dim j7 = 0
        Dim MASSIV10(1000, 12) As String
        Dim j10 = 0
        Dim MASSIV11(1000, 12) As String
        Dim j11 = 0
        ' MASSIV9 is larger, 2001 rows by 14 columns, and N is its counter. This method writes to
        ' neither of them directly; they are only passed to Zapolnenie1 and VIVOD2.
        Dim MASSIV9(2000, 13) As String
        Dim N As Integer = 0




        'опоры
        Try
            ' Each ticked, non-yellow row of DataGridView100 supplies four packed sources: column
            ' 4, column 5, the Value of column 7 and the Tag of column 7. Each source is parsed
            ' inside its own Try, so a malformed source loses only its own items and leaves the
            ' other three for that row intact.
            For i = 0 To DataGridView100.Rows.Count - 1
                If DataGridView100(1, i).Style.BackColor <> Color.Yellow And DataGridView100(0, i).Value = True Then
                    Try
                        ' Column 4 is a "*" list of triples: name, quantity and a third field. The
                        ' next line turns its first "*" into a space, so the first two fields
                        ' together form the first name. For example, "A*B*2*x*C D*3*y" becomes "A
                        ' B*2*x*C D*3*y", which splits into 6 fields and 2 triples. Text without
                        ' any "*" makes IndexOf return -1, Substring then throws, and nothing from
                        ' column 4 is collected for this row.
                        Dim u As String = DataGridView100.Item(4, i).Value
                        Dim pro As String = (u.Substring(0, u.IndexOf("*")) + " " + u.Substring(u.IndexOf("*") + 1, u.Length - u.IndexOf("*") - 1))
                        Dim str As String() = pro.Split("*") 'operations
                        ' In Visual Basic "/" yields a Double, and the conversion to Integer
                        ' rounds to the nearest whole number, with halves going to even. So 6
                        ' fields give 2 triples, 7 fields also give 2, and 8 fields give 3.
                        Dim kolvo As Integer = str.Length / 3 'КОЛИЧЕСтво num-th операций в строке
                        ' Column 12 holds one section label per triple, separated by "*". For
                        ' example, "A**B" with three triples gives the labels "A", "" and "B". The
                        ' labels are used only when their count equals kolvo.
                        Dim str2 As String() = DataGridView100(12, i).Value.ToString.Split("*")
                        For h = 0 To kolvo - 1
                            ' Triple 0 is resolved here against catalogue DataGridView4 and sorted
                            ' by category into the four local arrays. Triples 1 onwards are passed
                            ' to Zapolnenie1 together with every array and counter.
                            If h = 0 Then
                                Try
                                    For b = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                        ' The catalogue key is column 1 and column 11 joined by a
                                        ' space, the same shape the first-"*" replacement gives
                                        ' triple 0. The Exit For at the end of the branch makes
                                        ' the first matching catalogue row win. If no catalogue
                                        ' row matches, triple 0 adds nothing.
                                        If Первоначальная_База.DataGridView4(1, b).Value + " " + Первоначальная_База.DataGridView4(11, b).Value = str(h * 3 + 0) Then

                                            Dim raz As String = ""

                                            'определяем переданный раздел из счетчика
                                            If str2.Length = kolvo Then
                                                ' RAZDEL and RAZDELgot are read in parallel: the
                                                ' k-th label of RAZDEL maps to the k-th entry of
                                                ' RAZDELgot. The label "!Раздел отсутствует" stands
                                                ' for an empty section label. For example, RAZDEL
                                                ' "!Раздел отсутствует^A" with RAZDELgot "X^Y" maps
                                                ' an empty label to "X" and "A" to "Y". A label that
                                                ' is not listed, or a label count that differs from
                                                ' kolvo, leaves raz empty.
                                                Dim raz3 As String() = RAZDEL.Split("^")
                                                Dim razgot As String() = RAZDELgot.Split("^")
                                                For e1 As Integer = 0 To raz3.Length - 1
                                                    If raz3(e1) = "!Раздел отсутствует" Then
                                                        If str2(h) = "" Then
                                                            raz = razgot(e1)
                                                            Exit For
                                                        End If
                                                    Else
                                                        If str2(h) = raz3(e1) Then
                                                            raz = razgot(e1)
                                                            Exit For
                                                        End If
                                                    End If

                                                Next e1

                                            End If
                                            'определяем переданный раздел из счетчика


                                            If Первоначальная_База.DataGridView4(10, b).Value = "Железобетонные элементы" Then
                                                ' The category comes from catalogue column 10, and
                                                ' each of the four names tested here has its own
                                                ' array. A catalogue row with any other category
                                                ' adds nothing for triple 0. The first item of a
                                                ' category is written straight into row 0; the loop
                                                ' below merges or appends every later one.
                                                If j = 0 Then
                                                    MASSIV(j, 0) = Первоначальная_База.DataGridView4(2, b).Value
                                                    MASSIV(j, 1) = Первоначальная_База.DataGridView4(1, b).Value
                                                    MASSIV(j, 2) = Первоначальная_База.DataGridView4(11, b).Value
                                                    MASSIV(j, 3) = "шт."
                                                    MASSIV(j, 4) = str(h * 3 + 1)
                                                    ' Catalogue column 5 is multiplied by 1000 and kept
                                                    ' with three decimals, so 0.085 becomes "85.000";
                                                    ' the separator follows the current culture. An
                                                    ' empty weight is stored as "0", as for wooden items.
                                                    If Первоначальная_База.DataGridView4(5, b).Value = "" Or Первоначальная_База.DataGridView4(5, b).Value = Nothing Then
                                                        MASSIV(j, 5) = "0"
                                                    Else
                                                        MASSIV(j, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, b).Value) * 1000, "0.000") 'вес
                                                    End If
                                                    MASSIV(j, 6) = Первоначальная_База.DataGridView4(12, b).Value
                                                    MASSIV(j, 10) = raz 'Раздел
                                                    j = j + 1
                                                Else
                                                    ' When SORT2 is "0", an existing row with the same
                                                    ' name takes the new quantity whatever its section.
                                                    ' Otherwise both the name and the section must
                                                    ' match. Example: a row for item X in section A
                                                    ' holding 2, plus a new X in section B with 3, gives
                                                    ' a single row of 5 when SORT2 is "0" and a second
                                                    ' row otherwise. The sum is computed with CDbl and
                                                    ' stored back as text in the current culture.
                                                    For j9 = 0 To j - 1
                                                        If SORT2 = "0" Then
                                                            If MASSIV(j9, 1) = Первоначальная_База.DataGridView4(1, b).Value Then
                                                                MASSIV(j9, 4) = CDbl(MASSIV(j9, 4)) + CDbl(str(h * 3 + 1))
                                                                Exit For
                                                            End If
                                                        Else
                                                            If MASSIV(j9, 1) = Первоначальная_База.DataGridView4(1, b).Value And MASSIV(j9, 10) = raz Then
                                                                MASSIV(j9, 4) = CDbl(MASSIV(j9, 4)) + CDbl(str(h * 3 + 1))
                                                                Exit For
                                                            End If
                                                        End If

                                                        ' The append test is reached on the last existing
                                                        ' row only when no earlier row matched, because a
                                                        ' match leaves the loop through Exit For. The
                                                        ' counter grows inside the loop, but the For bound
                                                        ' was fixed on entry, so the appended row is not
                                                        ' revisited.
                                                        If j9 = j - 1 And (MASSIV(j9, 1) <> Первоначальная_База.DataGridView4(1, b).Value Or (MASSIV(j9, 10) <> raz)) Then
                                                            MASSIV(j, 0) = Первоначальная_База.DataGridView4(2, b).Value
                                                            MASSIV(j, 1) = Первоначальная_База.DataGridView4(1, b).Value
                                                            MASSIV(j, 2) = Первоначальная_База.DataGridView4(11, b).Value
                                                            MASSIV(j, 3) = "шт."
                                                            MASSIV(j, 4) = str(h * 3 + 1)
                                                            If Первоначальная_База.DataGridView4(5, b).Value = "" Or Первоначальная_База.DataGridView4(5, b).Value = Nothing Then
                                                                MASSIV(j, 5) = "0"
                                                            Else
                                                                MASSIV(j, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, b).Value) * 1000, "0.000") 'вес
                                                            End If
                                                            MASSIV(j, 6) = Первоначальная_База.DataGridView4(12, b).Value
                                                            MASSIV(j, 10) = raz 'Раздел
                                                            j = j + 1
                                                        End If

                                                    Next j9


                                                End If
                                            End If


                                            ' This applies the same first-row, merge and append
                                            ' steps as above to category "Деревянные изделия",
                                            ' using MASSIV3 and j3.
                                            If Первоначальная_База.DataGridView4(10, b).Value = "Деревянные изделия" Then
                                                If j3 = 0 Then
                                                    MASSIV3(j3, 0) = Первоначальная_База.DataGridView4(2, b).Value
                                                    MASSIV3(j3, 1) = Первоначальная_База.DataGridView4(1, b).Value
                                                    MASSIV3(j3, 2) = Первоначальная_База.DataGridView4(11, b).Value
                                                    MASSIV3(j3, 3) = "шт."
                                                    MASSIV3(j3, 4) = str(h * 3 + 1)
                                                    If Первоначальная_База.DataGridView4(5, b).Value = "" Or Первоначальная_База.DataGridView4(5, b).Value = Nothing Then
                                                        MASSIV3(j3, 5) = "0"
                                                    Else
                                                        MASSIV3(j3, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, b).Value) * 1000, "0.000") 'вес
                                                    End If
                                                    MASSIV3(j3, 6) = Первоначальная_База.DataGridView4(12, b).Value
                                                    MASSIV3(j3, 10) = raz 'Раздел
                                                    j3 = j3 + 1
                                                Else
                                                    For j9 = 0 To j3 - 1
                                                        If SORT2 = "0" Then
                                                            If MASSIV3(j9, 1) = Первоначальная_База.DataGridView4(1, b).Value Then
                                                                MASSIV3(j9, 4) = CDbl(MASSIV3(j9, 4)) + CDbl(str(h * 3 + 1))
                                                                Exit For
                                                            End If
                                                        Else
                                                            If MASSIV3(j9, 1) = Первоначальная_База.DataGridView4(1, b).Value And MASSIV3(j9, 10) = raz Then
                                                                MASSIV3(j9, 4) = CDbl(MASSIV3(j9, 4)) + CDbl(str(h * 3 + 1))
                                                                Exit For
                                                            End If
                                                        End If

                                                        If j9 = j3 - 1 And (MASSIV3(j9, 1) <> Первоначальная_База.DataGridView4(1, b).Value Or (MASSIV3(j9, 10) <> raz)) Then
                                                            MASSIV3(j3, 0) = Первоначальная_База.DataGridView4(2, b).Value
                                                            MASSIV3(j3, 1) = Первоначальная_База.DataGridView4(1, b).Value
                                                            MASSIV3(j3, 2) = Первоначальная_База.DataGridView4(11, b).Value
                                                            MASSIV3(j3, 3) = "шт."
                                                            MASSIV3(j3, 4) = str(h * 3 + 1)
                                                            If Первоначальная_База.DataGridView4(5, b).Value = "" Or Первоначальная_База.DataGridView4(5, b).Value = Nothing Then
                                                                MASSIV3(j3, 5) = "0"
                                                            Else
                                                                MASSIV3(j3, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, b).Value) * 1000, "0.000") 'вес
                                                            End If
                                                            MASSIV3(j3, 6) = Первоначальная_База.DataGridView4(12, b).Value
                                                            MASSIV3(j3, 10) = raz 'Раздел
                                                            j3 = j3 + 1
                                                        End If

                                                    Next j9

                                                End If
                                            End If


                                            ' This applies the same steps to category
                                            ' "Металлические конструкции", using MASSIV4 and j4.
                                            If Первоначальная_База.DataGridView4(10, b).Value = "Металлические конструкции" Then
                                                If j4 = 0 Then
                                                    MASSIV4(j4, 0) = Первоначальная_База.DataGridView4(2, b).Value
                                                    MASSIV4(j4, 1) = Первоначальная_База.DataGridView4(1, b).Value
                                                    MASSIV4(j4, 2) = Первоначальная_База.DataGridView4(11, b).Value
                                                    MASSIV4(j4, 3) = "шт."
                                                    MASSIV4(j4, 4) = str(h * 3 + 1)

                                                    If Первоначальная_База.DataGridView4(5, b).Value = "" Or Первоначальная_База.DataGridView4(5, b).Value = Nothing Then
                                                        MASSIV4(j4, 5) = "0"
                                                    Else
                                                        MASSIV4(j4, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, b).Value) * 1000, "0.000") 'вес
                                                    End If
                                                    MASSIV4(j4, 6) = Первоначальная_База.DataGridView4(12, b).Value
                                                    MASSIV4(j4, 10) = raz 'Раздел
                                                    j4 = j4 + 1
                                                Else
                                                    For j9 = 0 To j4 - 1
                                                        If SORT2 = "0" Then
                                                            If MASSIV4(j9, 1) = Первоначальная_База.DataGridView4(1, b).Value Then
                                                                MASSIV4(j9, 4) = CDbl(MASSIV4(j9, 4)) + CDbl(str(h * 3 + 1))
                                                                Exit For
                                                            End If
                                                        Else
                                                            If MASSIV4(j9, 1) = Первоначальная_База.DataGridView4(1, b).Value And MASSIV4(j9, 10) = raz Then
                                                                MASSIV4(j9, 4) = CDbl(MASSIV4(j9, 4)) + CDbl(str(h * 3 + 1))
                                                                Exit For
                                                            End If
                                                        End If

                                                        If j9 = j4 - 1 And (MASSIV4(j9, 1) <> Первоначальная_База.DataGridView4(1, b).Value Or (MASSIV4(j9, 10) <> raz)) Then
                                                            MASSIV4(j4, 0) = Первоначальная_База.DataGridView4(2, b).Value
                                                            MASSIV4(j4, 1) = Первоначальная_База.DataGridView4(1, b).Value
                                                            MASSIV4(j4, 2) = Первоначальная_База.DataGridView4(11, b).Value
                                                            MASSIV4(j4, 3) = "шт."
                                                            MASSIV4(j4, 4) = str(h * 3 + 1)

                                                            If Первоначальная_База.DataGridView4(5, b).Value = "" Or Первоначальная_База.DataGridView4(5, b).Value = Nothing Then
                                                                MASSIV4(j4, 5) = "0"
                                                            Else
                                                                MASSIV4(j4, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, b).Value) * 1000, "0.000") 'вес
                                                            End If
                                                            MASSIV4(j4, 6) = Первоначальная_База.DataGridView4(12, b).Value
                                                            MASSIV4(j4, 10) = raz 'Раздел
                                                            j4 = j4 + 1

                                                        End If

                                                    Next j9

                                                End If
                                            End If


                                            'маты
                                            If Первоначальная_База.DataGridView4(10, b).Value = "Материалы" Then
                                                ' This applies the same steps to category
                                                ' "Материалы", using MASSIV8 and j8. The unit is
                                                ' still written as "шт.".
                                                If j8 = 0 Then
                                                    MASSIV8(j8, 0) = Первоначальная_База.DataGridView4(2, b).Value
                                                    MASSIV8(j8, 1) = Первоначальная_База.DataGridView4(1, b).Value
                                                    MASSIV8(j8, 2) = Первоначальная_База.DataGridView4(11, b).Value
                                                    MASSIV8(j8, 3) = "шт."
                                                    MASSIV8(j8, 4) = str(h * 3 + 1)
                                                    If Первоначальная_База.DataGridView4(5, b).Value = "" Or Первоначальная_База.DataGridView4(5, b).Value = Nothing Then
                                                        MASSIV8(j8, 5) = "0"
                                                    Else
                                                        MASSIV8(j8, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, b).Value) * 1000, "0.000") 'вес
                                                    End If
                                                    MASSIV8(j8, 6) = Первоначальная_База.DataGridView4(12, b).Value
                                                    MASSIV8(j8, 10) = raz 'Раздел
                                                    j8 = j8 + 1
                                                Else
                                                    For j9 = 0 To j8 - 1
                                                        If SORT2 = "0" Then
                                                            If MASSIV8(j9, 1) = Первоначальная_База.DataGridView4(1, b).Value Then
                                                                MASSIV8(j9, 4) = CDbl(MASSIV8(j9, 4)) + CDbl(str(h * 3 + 1))
                                                                Exit For
                                                            End If
                                                        Else
                                                            If MASSIV8(j9, 1) = Первоначальная_База.DataGridView4(1, b).Value And MASSIV8(j9, 10) = raz Then
                                                                MASSIV8(j9, 4) = CDbl(MASSIV8(j9, 4)) + CDbl(str(h * 3 + 1))
                                                                Exit For
                                                            End If
                                                        End If

                                                        If j9 = j8 - 1 And (MASSIV8(j9, 1) <> Первоначальная_База.DataGridView4(1, b).Value Or (MASSIV8(j9, 10) <> raz)) Then
                                                            MASSIV8(j8, 0) = Первоначальная_База.DataGridView4(2, b).Value
                                                            MASSIV8(j8, 1) = Первоначальная_База.DataGridView4(1, b).Value
                                                            MASSIV8(j8, 2) = Первоначальная_База.DataGridView4(11, b).Value
                                                            MASSIV8(j8, 3) = "шт."
                                                            MASSIV8(j8, 4) = str(h * 3 + 1)
                                                            If Первоначальная_База.DataGridView4(5, b).Value = "" Or Первоначальная_База.DataGridView4(5, b).Value = Nothing Then
                                                                MASSIV8(j8, 5) = "0"
                                                            Else
                                                                MASSIV8(j8, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, b).Value) * 1000, "0.000") 'вес
                                                            End If
                                                            MASSIV8(j8, 6) = Первоначальная_База.DataGridView4(12, b).Value
                                                            MASSIV8(j8, 10) = raz 'Раздел
                                                            j8 = j8 + 1

                                                        End If


                                                    Next j9
                                                End If
                                            End If

                                            ' This stops at the first matching catalogue row. A
                                            ' catalogue row carries a single column 10 value, so
                                            ' at most one of the four arrays receives the item.
                                            Exit For
                                        End If
                                    Next b
                                Catch ex As Exception

                                End Try

                            Else


                                ' For triples after the first, only the name and the quantity text
                                ' are read; the third field of each triple is not used in this
                                ' method.
                                Dim st32 As String = str(h * 3 + 0)
                                Dim st31 As String = str(h * 3 + 1)
                                Dim raz As String = ""
                                ' Unlike triple 0, these triples get a fallback section. When the
                                ' label count differs from kolvo and column 12 is empty, they take
                                ' the entry paired with "!Раздел отсутствует". For example, three
                                ' triples with an empty column 12 split into a single empty label,
                                ' so the counts differ and this fallback applies.
                                If str2.Length = kolvo Then
                                    Dim raz3 As String() = RAZDEL.Split("^")
                                    Dim razgot As String() = RAZDELgot.Split("^")
                                    For e1 As Integer = 0 To raz3.Length - 1
                                        If raz3(e1) = "!Раздел отсутствует" Then
                                            If str2(h) = "" Then
                                                raz = razgot(e1)
                                                Exit For
                                            End If
                                        Else
                                            If str2(h) = raz3(e1) Then
                                                raz = razgot(e1)
                                                Exit For
                                            End If
                                        End If

                                    Next e1

                                Else
                                    If DataGridView100(12, i).Value = "" Then
                                        Dim raz3 As String() = RAZDEL.Split("^")
                                        Dim razgot As String() = RAZDELgot.Split("^")
                                        For e1 As Integer = 0 To raz3.Length - 1
                                            If raz3(e1) = "!Раздел отсутствует" Then

                                                raz = razgot(e1)
                                                Exit For

                                            End If

                                        Next e1

                                    End If

                                End If

                                ' A quantity whose text is exactly "0" is not passed on. Triple 0
                                ' above has no such test.
                                If Not st31 = "0" Then
                                    ' Zapolnenie1 receives the section, the name and the quantity,
                                    ' then every array with its counter, an empty string, and
                                    ' MASSIV9 with N. Every call in this method passes these
                                    ' arguments in the same order.
                                    Call Zapolnenie1(raz, st32, st31, MASSIV, j, MASSIV2, j2, MASSIV4, j4, MASSIV5, j5, MASSIV8, j8, MASSIV6, j6, MASSIV7, j7, MASSIV3, j3, MASSIV10, j10, MASSIV11, j11, "", MASSIV9, N)

                                End If
                            End If
                        Next h

                    Catch ex As Exception

                    End Try


                    Try 'Абоненты]*4*3*АС35-125м4*24*3*АС16-28м3*1ф1*25*TELREVAN-4_1*25*AD*10*TELREVAN-4_1*25*AD*10*TELREVAN-4_1*25*AD*10

                        Dim temp As String = DataGridView100(5, i).Value

                        ' In Visual Basic, a Nothing string compares equal to "", so an unset cell
                        ' is skipped in the same way as "" or "0". Column 5 comes in two forms:
                        ' text that starts with "Абоненты]*", and a plain "^" list.
                        If temp <> "0" And temp <> "" Then
                            Dim zz_massiv() As String = temp.ToString.Split("^")
                            ' In the "Абоненты]*" form, field 3 of segment 0, split on "*", names
                            ' one item. That item is booked with quantity 1 under "Спецификация
                            ' узла учёта", translated through RAZDEL when it is listed there. Each
                            ' later segment is split on "#", and its field 6 carries the items. A
                            ' segment with too few fields throws, which ends column 5 parsing for
                            ' this row.
                            If temp.StartsWith("Абоненты]*") Then
                                For z3 As Integer = 0 To zz_massiv.Length - 1

                                    If z3 = 0 Then
                                        Dim zz_massiv_A0() As String = zz_massiv(0).Split("*")
                                        If zz_massiv_A0(3) <> "" Then

                                            Dim st32 As String = zz_massiv_A0(3)
                                            Dim st31 As String = "1"
                                            Dim raz As String = "Спецификация узла учёта"
                                            Dim raz3 As String() = RAZDEL.Split("^")
                                            Dim razgot As String() = RAZDELgot.Split("^")
                                            For e1 As Integer = 0 To raz3.Length - 1

                                                If raz = raz3(e1) Then
                                                    raz = razgot(e1)
                                                    Exit For

                                                End If

                                            Next e1
                                            Call Zapolnenie1(raz, st32, st31, MASSIV, j, MASSIV2, j2, MASSIV4, j4, MASSIV5, j5, MASSIV8, j8, MASSIV6, j6, MASSIV7, j7, MASSIV3, j3, MASSIV10, j10, MASSIV11, j11, "", MASSIV9, N)

                                        End If


                                    Else


                                        Dim zz_massiv_A0() As String = zz_massiv(z3).Split("#")
                                        Dim zz_massiv_A1() As String = zz_massiv_A0(6).Split("*")
                                        ' Field 6 is a "*" list of triples, and triple 0 carries
                                        ' the type code and the line, so the items start at triple
                                        ' 1. For example, "1ф*a;2*x*N1*4*y" holds one item, N1
                                        ' with quantity 4.
                                        Dim kolvoopr As Integer = zz_massiv_A1.Length / 3
                                        For z2 = 1 To kolvoopr - 1

                                            Dim st32 As String = zz_massiv_A1(z2 * 3 + 0)
                                            Dim st31 As String = zz_massiv_A1(z2 * 3 + 1)
                                            Dim raz As String = ""
                                            Try

                                                Dim toop() As String = zz_massiv_A0(6).Split("*")
                                                ' The section is built from the type code in field 0
                                                ' and from the text after the first ";" in field 1.
                                                ' So "1ф*a;2*…" gives "Абонентское ответвление
                                                ' (1-фазное) - линия №2". An unknown type code
                                                ' leaves the prefix empty, which gives " - линия
                                                ' №2". A field 1 without ";" keeps the name without
                                                ' the line suffix. A name listed in RAZDEL is
                                                ' replaced by its RAZDELgot entry; any other name is
                                                ' passed on as built.
                                                If toop(0) = "1ф" Then raz = "Абонентское ответвление (1-фазное)"
                                                If toop(0) = "3ф" Then raz = "Абонентское ответвление (3-фазное)"
                                                If toop(0) = "3м" Then raz = "Магистральное ответвление"
                                                Try
                                                    Dim pr1() As String = toop(1).Split(";")
                                                    raz = raz + " - линия №" + pr1(1)
                                                Catch ex As Exception

                                                End Try

                                                Dim raz3 As String() = RAZDEL.Split("^")
                                                Dim razgot As String() = RAZDELgot.Split("^")
                                                For e1 As Integer = 0 To raz3.Length - 1
                                                    If raz = raz3(e1) Then
                                                        raz = razgot(e1)
                                                        Exit For
                                                    End If
                                                Next e1

                                            Catch ex As Exception

                                            End Try

                                            Call Zapolnenie1(raz, st32, st31, MASSIV, j, MASSIV2, j2, MASSIV4, j4, MASSIV5, j5, MASSIV8, j8, MASSIV6, j6, MASSIV7, j7, MASSIV3, j3, MASSIV10, j10, MASSIV11, j11, "", MASSIV9, N)

                                        Next
                                    End If
                                Next
                            Else
                                For z3 As Integer = 0 To zz_massiv.Length - 1

                                    ' In the plain form, each "^" segment is itself the triple
                                    ' list, with the type code and the line in triple 0, the same
                                    ' layout as field 6 above. All segments are handled alike;
                                    ' there is no special segment 0.
                                    Dim zz_massiv_A1() As String = zz_massiv(z3).Split("*")
                                    Dim kolvoopr As Integer = zz_massiv_A1.Length / 3
                                    For z2 = 1 To kolvoopr - 1
                                        Dim st32 As String = zz_massiv_A1(z2 * 3 + 0)
                                        Dim st31 As String = zz_massiv_A1(z2 * 3 + 1)
                                        Dim raz As String = ""
                                        Try

                                            ' The type code and line number come from the start of
                                            ' segment z3.
                                            Dim toop() As String = zz_massiv(z3).Split("*")
                                            ' The quantity-"0" test used for column 4 is not
                                            ' applied here, so these items reach Zapolnenie1
                                            ' whatever their quantity.
                                            If toop(0) = "1ф" Then raz = "Абонентское ответвление (1-фазное)"
                                            If toop(0) = "3ф" Then raz = "Абонентское ответвление (3-фазное)"
                                            If toop(0) = "3м" Then raz = "Магистральное ответвление"
                                            Try
                                                Dim pr1() As String = toop(1).Split(";")
                                                raz = raz + " - линия №" + pr1(1)
                                            Catch ex As Exception

                                            End Try

                                            Dim raz3 As String() = RAZDEL.Split("^")
                                            Dim razgot As String() = RAZDELgot.Split("^")
                                            For e1 As Integer = 0 To raz3.Length - 1
                                                If raz = raz3(e1) Then
                                                    raz = razgot(e1)
                                                    Exit For
                                                End If
                                            Next e1

                                        Catch ex As Exception

                                        End Try

                                        Call Zapolnenie1(raz, st32, st31, MASSIV, j, MASSIV2, j2, MASSIV4, j4, MASSIV5, j5, MASSIV8, j8, MASSIV6, j6, MASSIV7, j7, MASSIV3, j3, MASSIV10, j10, MASSIV11, j11, "", MASSIV9, N)

                                    Next
                                Next
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    Try 'дополнительные наименования
                        Dim temp As String = DataGridView100(7, i).Value

                        ' Column 7 Value is split into "^" segments. Each segment starts with one
                        ' header field, followed by triples, so (length − 1) / 3 items. For
                        ' example, "h;3*N1*2*z*N2*5*z" gives N1 with 2 and N2 with 5; the third
                        ' field of each triple is not read.
                        If temp <> "0" And temp <> "" Then
                            Dim zz_massiv() As String = temp.ToString.Split("^")
                            For z3 As Integer = 0 To zz_massiv.Length - 1
                                If Not zz_massiv(z3).Contains("#") Then
                                    Dim zz_massiv_A1() As String = zz_massiv(z3).Split("*")
                                    Dim kolvoopr As Integer = (zz_massiv_A1.Length - 1) / 3
                                    For z2 = 0 To kolvoopr - 1
                                        Dim st32 As String = zz_massiv_A1(z2 * 3 + 1)
                                        Dim st31 As String = zz_massiv_A1(z2 * 3 + 2)
                                        Dim raz As String = ""
                                        Try
                                            Dim zz_massiv10() As String = zz_massiv(z3).Split("*")
                                            Try
                                                ' The header is the text before the first "*".
                                                ' Everything up to and including its first "]" is
                                                ' cut off, and the rest is joined with the part
                                                ' after ";". So "p]Name;3" gives "Name - линия №3".
                                                ' A header without ";" throws on index 1, and raz
                                                ' stays empty.
                                                Dim zz_massiv_A2() As String = zz_massiv10(0).Split(";")
                                                If zz_massiv_A2(0).Contains("]") Then
                                                    zz_massiv_A2(0) = zz_massiv_A2(0).Remove(0, zz_massiv_A2(0).IndexOf("]") + 1)
                                                End If
                                                raz = zz_massiv_A2(0) + " - линия №" + zz_massiv_A2(1)
                                            Catch ex As Exception

                                            End Try
                                        Catch ex As Exception

                                        End Try

                                        Dim raz3 As String() = RAZDEL.Split("^")
                                        Dim razgot As String() = RAZDELgot.Split("^")
                                        For e1 As Integer = 0 To raz3.Length - 1
                                            If raz = raz3(e1) Then
                                                raz = razgot(e1)
                                                Exit For
                                            End If
                                        Next e1

                                        Call Zapolnenie1(raz, st32, st31, MASSIV, j, MASSIV2, j2, MASSIV4, j4, MASSIV5, j5, MASSIV8, j8, MASSIV6, j6, MASSIV7, j7, MASSIV3, j3, MASSIV10, j10, MASSIV11, j11, "", MASSIV9, N)

                                    Next
                                Else
                                    ' In a segment that contains "#", only the text before the
                                    ' first "#" carries items, and an empty text there adds
                                    ' nothing. The header is still read from the whole segment;
                                    ' its first "*" field is the same unless "#" comes before the
                                    ' first "*".
                                    Dim zz_massivzz() As String = zz_massiv(z3).Split("#")
                                    If zz_massivzz(0) <> "" Then
                                        Dim zz_massiv_A1() As String = zz_massivzz(0).Split("*")
                                        Dim kolvoopr As Integer = (zz_massiv_A1.Length - 1) / 3
                                        For z2 = 0 To kolvoopr - 1
                                            Dim st32 As String = zz_massiv_A1(z2 * 3 + 1)
                                            Dim st31 As String = zz_massiv_A1(z2 * 3 + 2)
                                            Dim raz As String = ""
                                            Try
                                                Dim zz_massiv10() As String = zz_massiv(z3).Split("*")
                                                Try
                                                    Dim zz_massiv_A2() As String = zz_massiv10(0).Split(";")
                                                    If zz_massiv_A2(0).Contains("]") Then
                                                        zz_massiv_A2(0) = zz_massiv_A2(0).Remove(0, zz_massiv_A2(0).IndexOf("]") + 1)
                                                    End If
                                                    raz = zz_massiv_A2(0) + " - линия №" + zz_massiv_A2(1)
                                                Catch ex As Exception

                                                End Try
                                            Catch ex As Exception

                                            End Try

                                            Dim raz3 As String() = RAZDEL.Split("^")
                                            Dim razgot As String() = RAZDELgot.Split("^")
                                            For e1 As Integer = 0 To raz3.Length - 1
                                                If raz = raz3(e1) Then
                                                    raz = razgot(e1)
                                                    Exit For
                                                End If
                                            Next e1

                                            Call Zapolnenie1(raz, st32, st31, MASSIV, j, MASSIV2, j2, MASSIV4, j4, MASSIV5, j5, MASSIV8, j8, MASSIV6, j6, MASSIV7, j7, MASSIV3, j3, MASSIV10, j10, MASSIV11, j11, "", MASSIV9, N)

                                        Next
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception

                    End Try


                    Try 'for ДОПОЛНИТЕЛЬНЫЕ ЛИНИИ
                        ' The Tag of column 7 uses the same header-plus-triples layout. Its
                        ' section is "Дополнительная линия - " followed by the whole header field,
                        ' with no "]" or ";" handling, so header "L2" gives "Дополнительная линия
                        ' - L2" before the RAZDEL lookup. A Nothing Tag compares equal to "" and
                        ' is skipped.
                        Dim temp As String = DataGridView100(7, i).Tag

                        If temp <> "0" And temp <> "" Then
                            Dim zz_massiv_17() As String = temp.ToString.Split("^")
                            For z17 As Integer = 0 To zz_massiv_17.Length - 1
                                Dim zz_massiv_A12() As String = zz_massiv_17(z17).Split("*")
                                Dim kolvoopr2 As Integer = (zz_massiv_A12.Length - 1) / 3
                                For z22 = 0 To kolvoopr2 - 1
                                    Dim st322 As String = zz_massiv_A12(z22 * 3 + 1)
                                    Dim st312 As String = zz_massiv_A12(z22 * 3 + 2)

                                    Dim raz_potr As String = ""


                                    Try

                                        Dim zz_massiv_2() As String = zz_massiv_17(z17).Split("*")
                                        Try
                                            raz_potr = "Дополнительная линия - " + zz_massiv_2(0)
                                        Catch ex As Exception

                                        End Try

                                    Catch ex As Exception

                                    End Try

                                    ' In this block the split label lists are named raz and
                                    ' razgot, and raz_potr holds the section text. The mapping
                                    ' works the same way as in the other blocks.
                                    Dim raz As String() = RAZDEL.Split("^")
                                    Dim razgot As String() = RAZDELgot.Split("^")
                                    For e1 As Integer = 0 To raz.Length - 1
                                        If raz_potr = raz(e1) Then
                                            raz_potr = razgot(e1)
                                            Exit For
                                        End If
                                    Next e1

                                    Call Zapolnenie1(raz_potr, st322, st312, MASSIV, j, MASSIV2, j2, MASSIV4, j4, MASSIV5, j5, MASSIV8, j8, MASSIV6, j6, MASSIV7, j7, MASSIV3, j3, MASSIV10, j10, MASSIV11, j11, "", MASSIV9, N)

                                Next
                            Next
                        End If
                        'for ДОПОЛНИТЕЛЬНЫЕ ЛИНИИ

                    Catch ex As Exception

                    End Try
                End If
            Next

        Catch ex As Exception

        End Try

        'опоры

        ''ДОПОЛНИТЕЛЬНЫЕ МАТЕРИАЛЫ доп таблица
        Try
            ' masdop1 is indexed by combo item (1 to Items.Count), by slot (0 to 100) and by
            ' field. The slot scan for a combo item stops at the first slot whose field 0 is
            ' empty. Token 1 of field 0, split on "^", is a multiplier. Field 1 is a "*" list of
            ' triples with no header, each holding a name and a quantity.
            For RR As Integer = 1 To Me.ToolStripComboBox1.Items.Count
                For RRR = 0 To 100
                    If masdop1(RR, RRR, 0) <> "" Then

                        Dim toks() As String = masdop1(RR, RRR, 0).Split("^")

                        Try
                            ' A multiplier of 0 skips the slot. A token that is missing or not
                            ' numeric throws, and the empty Catch also skips the slot.
                            If CInt(toks(1)) <> 0 Then


                                Dim toks1 As String = masdop1(RR, RRR, 1) 'оборудование не нужно
                                Dim toks1mass() As String = toks1.Split("*")
                                Dim kolvoopr_par As Integer = toks1mass.Length / 3
                                For par = 0 To kolvoopr_par - 1
                                    Dim st32_par As String = toks1mass(par * 3 + 0)
                                    ' The product is a Double assigned to a String, so it is
                                    ' converted to text in the current culture. For example,
                                    ' multiplier 3 and the triple "N*2*z" give "6" pieces of N.
                                    ' These items are passed with an empty section.
                                    Dim st31_par As String = CDbl(toks1mass(par * 3 + 1)) * CDbl(toks(1))
                                    Dim raz_par As String = ""

                                    If st31_par <> "0" Then

                                        Call Zapolnenie1(raz_par, st32_par, st31_par, MASSIV, j, MASSIV2, j2, MASSIV4, j4, MASSIV5, j5, MASSIV8, j8, MASSIV6, j6, MASSIV7, j7, MASSIV3, j3, MASSIV10, j10, MASSIV11, j11, "", MASSIV9, N)
                                    End If

                                Next par

                            End If

                        Catch ex As Exception

                        End Try
                    Else
                        Exit For
                    End If
                Next
            Next

        Catch ex As Exception

        End Try
        ''ДОПОЛНИТЕЛЬНЫЕ МАТЕРИАЛЫ доп таблица

        Try
            Try


                ' VIVOD2 receives QQQ and every array with its counter. The trimming and per-row
                ' stages below work on whatever rows DataGridView130 holds after this call.
                Call VIVOD2(QQQ, MASSIV, j, MASSIV2, j2, MASSIV4, j4, MASSIV5, j5, MASSIV8, j8, MASSIV6, j6, MASSIV7, j7, MASSIV3, j3, MASSIV10, j10, MASSIV11, j11, MASSIV9, N)
            Catch ex As Exception

            End Try

            ' In columns 5 and 6, a value that contains "," or "." loses its trailing zeros and
            ' then a trailing separator. So "0.850" becomes "0.85" and "12.000" becomes "12",
            ' while "100" has no separator and is left as it is. An empty or Nothing cell fails
            ' the outer test and is skipped. An exception anywhere ends the trimming for all
            ' remaining rows.
            Try
                'удаление лишних знаков
                For b1 = 0 To DataGridView130.Rows.Count - 1

                    Dim uv As String = DataGridView130(5, b1).Value
                    If uv <> Nothing Or uv <> "" Then
                        If uv.Contains(",") Or uv.Contains(".") Then
                            ' Each time a zero is removed, kk is set to the new length, and Next
                            ' then steps it down to the new last character. A separator, or any
                            ' other digit, ends the loop.
                            For kk As Integer = uv.Length - 1 To 0 Step -1
                                If uv(kk) = "0" Then
                                    uv = uv.Substring(0, uv.Length - 1)
                                    kk = uv.Length
                                ElseIf uv(kk) = "," Or uv(kk) = "." Then
                                    uv = uv.Substring(0, uv.Length - 1)
                                    Exit For
                                Else
                                    Exit For

                                End If

                            Next kk
                            DataGridView130(5, b1).Value = uv
                        End If
                    End If

                    uv = DataGridView130(6, b1).Value
                    If uv <> Nothing Or uv <> "" Then
                        If uv.Contains(",") Or uv.Contains(".") Then
                            For kk As Integer = uv.Length - 1 To 0 Step -1
                                If uv(kk) = "0" Then
                                    uv = uv.Substring(0, uv.Length - 1)
                                    kk = uv.Length
                                ElseIf uv(kk) = "," Or uv(kk) = "." Then
                                    uv = uv.Substring(0, uv.Length - 1)
                                    Exit For
                                Else
                                    Exit For

                                End If

                            Next kk
                            DataGridView130(6, b1).Value = uv
                        End If
                    End If


                Next b1
                'удаление лишних знаков
            Catch ex As Exception

            End Try
            Try
                ' Column 11 is hidden unless at least one row has text in column 10. The scan
                ' stops at the first such row.
                DataGridView130.Columns(11).Visible = False
                For kkk = 0 To DataGridView130.Rows.Count - 1
                    If DataGridView130(10, kkk).Value <> "" And DataGridView130(10, kkk).Value <> Nothing Then

                        DataGridView130.Columns(11).Visible = True

                        Exit For
                    End If
                Next

            Catch ex As Exception

            End Try


            'обрезка таблицы по учету потерь 
            Try
                ' One column is appended per ticked, non-yellow row of DataGridView100, in row
                ' order, so the columns appear left to right in the order of their rows. Each
                ' row's amounts are written into the column that was last appended.
                For d = 0 To DataGridView100.Rows.Count - 1

                    If DataGridView100(1, d).Style.BackColor <> Color.Yellow And DataGridView100(0, d).Value = True Then

                        Try
                            Dim t1 As String = DataGridView100(4, d).Value
                            If (DataGridView100(4, d).Value <> "" And DataGridView100(4, d).Value <> "0" And DataGridView100(4, d).Value <> Nothing) Or (DataGridView100(7, d).Value <> "" And DataGridView100(7, d).Value <> "0" And DataGridView100(7, d).Value <> Nothing) Or (DataGridView100(7, d).Tag <> "" And DataGridView100(7, d).Tag <> "0" And DataGridView100(7, d).Tag <> Nothing) Or (DataGridView100(5, d).Value <> "" And DataGridView100(5, d).Value <> "0" And DataGridView100(5, d).Value <> Nothing) Then
                                ' The new column gets a fixed width of 100 and cannot be sorted or
                                ' resized. Its header is DataGridView100 column 6, and its body
                                ' colour follows the theme index: 0 gives (192, 255, 192), 1 gives
                                ' (224, 224, 224) and 2 gives MistyRose.
                                Dim newColumn As New System.Windows.Forms.DataGridViewTextBoxColumn
                                With newColumn
                                    .HeaderText = DataGridView100(6, d).Value
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Resizable = DataGridViewTriState.False
                                    .Width = 100
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    .DividerWidth = 1
                                    If Первоначальная.STILLEPRPO = 0 Then
                                        .DefaultCellStyle.BackColor = Color.FromArgb(192, 255, 192)
                                    End If
                                    If Первоначальная.STILLEPRPO = 1 Then
                                        .DefaultCellStyle.BackColor = Color.FromArgb(224, 224, 224)
                                    End If
                                    If Первоначальная.STILLEPRPO = 2 Then
                                        .DefaultCellStyle.BackColor = Color.MistyRose
                                    End If

                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                                End With
                                ' The new column is always appended last, and every fill below for
                                ' this support writes to ColumnCount - 1. Those writes land in
                                ' this support's column only when the column was added here. That
                                ' happens only when column 4, the Value or Tag of column 7 or
                                ' column 5 of the support is set and is not "0".
                                DataGridView130.Columns.Insert(DataGridView130.ColumnCount, newColumn)

                                ' Header row 0 of the new column holds DataGridView100 column 2.
                                ' The cell is read-only and shows white text on the same theme
                                ' colour as the rest of the header row.
                                DataGridView130(DataGridView130.ColumnCount - 1, 0).Value = DataGridView100(2, d).Value
                                If Первоначальная.STILLEPRPO = 0 Then

                                    DataGridView130(DataGridView130.ColumnCount - 1, 0).Style.BackColor = Color.Green
                                End If
                                If Первоначальная.STILLEPRPO = 1 Then

                                    DataGridView130(DataGridView130.ColumnCount - 1, 0).Style.BackColor = Color.FromArgb(64, 64, 64)
                                End If
                                If Первоначальная.STILLEPRPO = 2 Then

                                    DataGridView130(DataGridView130.ColumnCount - 1, 0).Style.BackColor = Color.Maroon
                                End If

                                DataGridView130(DataGridView130.ColumnCount - 1, 0).Style.ForeColor = Color.White
                                DataGridView130(DataGridView130.ColumnCount - 1, 0).ReadOnly = True

                                ' Only rows whose column 1 text equals "Отв. №" get this tooltip
                                ' on their header cell.
                                If DataGridView100(1, d).Value = "Отв. №" Then
                                    DataGridView130(DataGridView130.ColumnCount - 1, 0).ToolTipText = "Абонентское ответвление"
                                End If

                            End If


                            'обрезка таблицы по учету потерь Абонентские ответвления
                            Try
                                ' Column 4 quantities are written into the row's column. Every
                                ' triple, including triple 0, uses the fallback section rule of
                                ' the collection stage, and zero quantities are written too.
                                ' Unlike the three sources below, a match replaces the cell value
                                ' instead of adding to it. This block runs first, so amounts from
                                ' the other sources are added on top of it.
                                If DataGridView100(4, d).Value <> "" And DataGridView100(4, d).Value <> "0" And DataGridView100(4, d).Value <> Nothing Then
                                    Dim u As String = t1
                                    Dim pro As String = (u.Substring(0, u.IndexOf("*")) + " " + u.Substring(u.IndexOf("*") + 1, u.Length - u.IndexOf("*") - 1))
                                    Dim str As String() = pro.Split("*") 'operations
                                    Dim kolvo As Integer = str.Length / 3 'КОЛИЧЕСтво num-th операций в строке
                                    Dim Rrz As String() = DataGridView100(12, d).Value.ToString.Split("*")

                                    For h = 0 To kolvo - 1
                                        Dim st32 As String = str(h * 3 + 0)
                                        Dim st31 As String = str(h * 3 + 1)
                                        Dim raz As String = ""

                                        'определяем переданный раздел из счетчика
                                        If Rrz.Length = kolvo Then
                                            ' The section is resolved against RAZDEL and RAZDELgot
                                            ' just as in the collection stage, so each amount
                                            ' lands in the row that its item was collected under.
                                            Dim raz3 As String() = RAZDEL.Split("^")
                                            Dim razgot As String() = RAZDELgot.Split("^")
                                            For e1 As Integer = 0 To raz3.Length - 1
                                                If raz3(e1) = "!Раздел отсутствует" Then
                                                    If Rrz(h) = "" Then
                                                        raz = razgot(e1)
                                                        Exit For
                                                    End If
                                                Else
                                                    If Rrz(h) = raz3(e1) Then
                                                        raz = razgot(e1)
                                                        Exit For
                                                    End If
                                                End If

                                            Next e1

                                        Else
                                            If DataGridView100(12, d).Value = "" Then
                                                Dim raz3 As String() = RAZDEL.Split("^")
                                                Dim razgot As String() = RAZDELgot.Split("^")
                                                For e1 As Integer = 0 To raz3.Length - 1
                                                    If raz3(e1) = "!Раздел отсутствует" Then

                                                        raz = razgot(e1)
                                                        Exit For

                                                    End If

                                                Next e1

                                            End If

                                        End If
                                        'определяем переданный раздел из счетчика
                                        For n1 = 1 To DataGridView130.Rows.Count - 1
                                            ' Rows are checked from index 1 onward. A row with
                                            ' column 2 set is keyed by column 2 + " " + column 3;
                                            ' otherwise column 1 + " " + column 3 is used. For
                                            ' example, column 2 "A" and column 3 "B" match the
                                            ' name "A B". The section must equal the column 1 Tag
                                            ' of the row, or an empty RAZDELgot accepts any row.
                                            ' The first matching row takes the amount.
                                            If DataGridView130(2, n1).Value <> "" Then
                                                If DataGridView130(2, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                    DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31
                                                    Exit For
                                                End If

                                            Else 'абонентские ответвления

                                                If DataGridView130(1, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                    DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31
                                                    Exit For
                                                End If
                                            End If

                                        Next n1

                                    Next
                                End If
                            Catch ex As Exception

                            End Try
                            'обрезка таблицы по учету потерь Абонентские ответвления

                            'обрезка таблицы по учету потерь Доп наименования
                            Try
                                ' Column 7 Value amounts add to whatever the cell already holds,
                                ' so one item taken from several sources of the same row is
                                ' summed: a cell holding "4" plus "2" becomes "6". An empty cell
                                ' takes the amount as text. For a "#" segment, only the part
                                ' before the first "#" is parsed, for both the header and the
                                ' items.
                                If DataGridView100(7, d).Value <> "" And DataGridView100(7, d).Value <> "0" And DataGridView100(7, d).Value <> Nothing Then
                                    Dim zz As String = DataGridView100(7, d).Value
                                    Dim zz_massiv() As String = zz.ToString.Split("^")

                                    For z3 As Integer = 0 To zz_massiv.Length - 1
                                        If zz_massiv(z3).Contains("#") Then
                                            Dim zz_massivzz() As String = zz_massiv(z3).Split("#")
                                            zz_massiv(z3) = zz_massivzz(0)

                                        End If

                                        Dim zz_massiv_A1() As String = zz_massiv(z3).Split("*")
                                        Dim kolvoopr As Integer = (zz_massiv_A1.Length - 1) / 3
                                        For z2 = 0 To kolvoopr - 1
                                            Dim st32 As String = zz_massiv_A1(z2 * 3 + 1)
                                            Dim st31 As String = zz_massiv_A1(z2 * 3 + 2)
                                            Dim raz As String = ""
                                            Try
                                                Dim zz_massiv10() As String = zz_massiv(z3).Split("*")
                                                Try
                                                    Dim zz_massiv_A2() As String = zz_massiv10(0).Split(";")
                                                    If zz_massiv_A2(0).Contains("]") Then
                                                        zz_massiv_A2(0) = zz_massiv_A2(0).Remove(0, zz_massiv_A2(0).IndexOf("]") + 1)
                                                    End If
                                                    raz = zz_massiv_A2(0) + " - линия №" + zz_massiv_A2(1)
                                                Catch ex As Exception

                                                End Try
                                            Catch ex As Exception

                                            End Try

                                            Dim raz3 As String() = RAZDEL.Split("^")
                                            Dim razgot As String() = RAZDELgot.Split("^")
                                            For e1 As Integer = 0 To raz3.Length - 1
                                                If raz = raz3(e1) Then
                                                    raz = razgot(e1)
                                                    Exit For
                                                End If
                                            Next e1

                                            For n1 = 1 To DataGridView130.Rows.Count - 1
                                                If DataGridView130(2, n1).Value <> "" Then
                                                    If DataGridView130(2, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then

                                                        ' This add-or-set step is repeated in every additive
                                                        ' block below: a cell that is empty or Nothing
                                                        ' receives the text, and any other cell is summed
                                                        ' with CDbl and converted back to text.
                                                        If DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = Nothing Then
                                                            DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31

                                                        Else
                                                            DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, n1).Value) + CDbl(st31))

                                                        End If

                                                        Exit For
                                                    End If
                                                Else 'абонентские ответвления

                                                    If DataGridView130(1, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                        If DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = Nothing Then
                                                            DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31

                                                        Else
                                                            DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, n1).Value) + CDbl(st31))

                                                        End If

                                                        Exit For
                                                    End If
                                                End If

                                            Next n1


                                        Next

                                    Next

                                End If
                            Catch ex As Exception

                            End Try
                            'обрезка таблицы по учету потерь закончили доп наименоваия

                            'обрезка таблицы по учету потерь дополнительные линии
                            Try
                                ' The Tag source uses the same layout and the same "Дополнительная
                                ' линия - " section as in the collection stage, and its matches
                                ' add to the cell.
                                If DataGridView100(7, d).Tag <> "" And DataGridView100(7, d).Tag <> "0" And DataGridView100(7, d).Tag <> Nothing Then
                                    Dim zz As String = DataGridView100(7, d).Tag
                                    Dim zz_massiv() As String = zz.ToString.Split("^")

                                    For z3 As Integer = 0 To zz_massiv.Length - 1

                                        Dim zz_massiv_A1() As String = zz_massiv(z3).Split("*")
                                        Dim kolvoopr As Integer = (zz_massiv_A1.Length - 1) / 3
                                        For z2 = 0 To kolvoopr - 1
                                            Dim st32 As String = zz_massiv_A1(z2 * 3 + 1)
                                            Dim st31 As String = zz_massiv_A1(z2 * 3 + 2)
                                            Dim raz As String = ""
                                            Try
                                                Dim zz_massiv10() As String = zz_massiv(z3).Split("*")
                                                Try
                                                    raz = "Дополнительная линия - " + zz_massiv10(0)
                                                Catch ex As Exception

                                                End Try
                                            Catch ex As Exception

                                            End Try

                                            Dim raz3 As String() = RAZDEL.Split("^")
                                            Dim razgot As String() = RAZDELgot.Split("^")
                                            For e1 As Integer = 0 To raz3.Length - 1
                                                If raz = raz3(e1) Then
                                                    raz = razgot(e1)
                                                    Exit For
                                                End If
                                            Next e1

                                            For n1 = 1 To DataGridView130.Rows.Count - 1
                                                If DataGridView130(2, n1).Value <> "" Then
                                                    If DataGridView130(2, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                        If DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = Nothing Then
                                                            DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31

                                                        Else
                                                            DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, n1).Value) + CDbl(st31))

                                                        End If

                                                        Exit For
                                                    End If
                                                Else 'абонентские ответвления

                                                    If DataGridView130(1, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                        If DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = Nothing Then
                                                            DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31

                                                        Else
                                                            DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, n1).Value) + CDbl(st31))

                                                        End If

                                                        Exit For
                                                    End If
                                                End If

                                            Next n1


                                        Next

                                    Next

                                End If
                            Catch ex As Exception

                            End Try
                            'обрезка таблицы по учету потерь закончили дополнительные линии


                            'заполняем абоненты
                            Try
                                ' Column 5 is walked again with the same two forms and the same
                                ' section names as in the collection stage, so each item is
                                ' credited to the row it was collected under.
                                Dim temp As String = DataGridView100(5, d).Value
                                If temp <> "0" And temp <> "" Then

                                    Dim zz_massiv() As String = temp.ToString.Split("^")
                                    If temp.StartsWith("Абоненты]*") Then
                                        For z3 As Integer = 0 To zz_massiv.Length - 1

                                            If z3 = 0 Then
                                                Dim zz_massiv_A0() As String = zz_massiv(0).Split("*")
                                                If zz_massiv_A0(3) <> "" Then

                                                    Dim st32 As String = zz_massiv_A0(3)
                                                    ' The single item of segment 0 adds 1 to the cell
                                                    ' each time it matches.
                                                    Dim st31 As String = "1"

                                                    Dim raz As String = "Спецификация узла учёта"
                                                    Dim raz3 As String() = RAZDEL.Split("^")
                                                    Dim razgot As String() = RAZDELgot.Split("^")
                                                    For e1 As Integer = 0 To raz3.Length - 1

                                                        If raz = raz3(e1) Then
                                                            raz = razgot(e1)
                                                            Exit For

                                                        End If

                                                    Next e1

                                                    For n1 = 1 To DataGridView130.Rows.Count - 1
                                                        If DataGridView130(2, n1).Value <> "" Then
                                                            If DataGridView130(2, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                                If DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = Nothing Then
                                                                    DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31

                                                                Else
                                                                    DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, n1).Value) + CDbl(st31))

                                                                End If

                                                                Exit For
                                                            End If
                                                        Else 'абонентские ответвления

                                                            If DataGridView130(1, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                                If DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = Nothing Then
                                                                    DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31

                                                                Else
                                                                    DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, n1).Value) + CDbl(st31))

                                                                End If


                                                                Exit For
                                                            End If
                                                        End If

                                                    Next

                                                End If
                                            Else


                                                ' As in the collection stage, the items sit in field
                                                ' 6 of the "#"-split segment, starting at triple 1.
                                                Dim zz_massiv_A0() As String = zz_massiv(z3).Split("#")
                                                Dim zz_massiv_A1() As String = zz_massiv_A0(6).Split("*")
                                                Dim kolvoopr As Integer = zz_massiv_A1.Length / 3
                                                For z2 = 1 To kolvoopr - 1

                                                    Dim st32 As String = zz_massiv_A1(z2 * 3 + 0)
                                                    Dim st31 As String = zz_massiv_A1(z2 * 3 + 1)
                                                    Dim raz As String = ""
                                                    Try

                                                        Dim toop() As String = zz_massiv_A0(6).Split("*")
                                                        If toop(0) = "1ф" Then raz = "Абонентское ответвление (1-фазное)"
                                                        If toop(0) = "3ф" Then raz = "Абонентское ответвление (3-фазное)"
                                                        If toop(0) = "3м" Then raz = "Магистральное ответвление"
                                                        Try
                                                            Dim pr1() As String = toop(1).Split(";")
                                                            raz = raz + " - линия №" + pr1(1)
                                                        Catch ex As Exception

                                                        End Try

                                                        Dim raz3 As String() = RAZDEL.Split("^")
                                                        Dim razgot As String() = RAZDELgot.Split("^")
                                                        For e1 As Integer = 0 To raz3.Length - 1
                                                            If raz = raz3(e1) Then
                                                                raz = razgot(e1)
                                                                Exit For
                                                            End If
                                                        Next e1


                                                    Catch ex As Exception

                                                    End Try


                                                    For n1 = 1 To DataGridView130.Rows.Count - 1
                                                        If DataGridView130(2, n1).Value <> "" Then
                                                            If DataGridView130(2, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                                If DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = Nothing Then
                                                                    DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31
                                                                Else
                                                                    DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, n1).Value) + CDbl(st31))

                                                                End If
                                                                Exit For
                                                            End If
                                                        Else 'абонентские ответвления

                                                            If DataGridView130(1, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                                If DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = Nothing Then
                                                                    DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31

                                                                Else
                                                                    DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, n1).Value) + CDbl(st31))

                                                                End If


                                                                Exit For
                                                            End If
                                                        End If

                                                    Next n1

                                                Next 'z2

                                            End If

                                        Next

                                    Else
                                        ' In the plain form, each "^" segment is its own triple
                                        ' list, with the type and line in triple 0.
                                        For z3 As Integer = 0 To zz_massiv.Length - 1
                                            Dim zz_massiv_A1() As String = zz_massiv(z3).Split("*")
                                            Dim kolvoopr As Integer = zz_massiv_A1.Length / 3
                                            For z2 = 1 To kolvoopr - 1
                                                Dim st32 As String = zz_massiv_A1(z2 * 3 + 0)
                                                Dim st31 As String = zz_massiv_A1(z2 * 3 + 1)
                                                Dim raz As String = ""
                                                Try

                                                    Dim toop() As String = zz_massiv(z3).Split("*")
                                                    If toop(0) = "1ф" Then raz = "Абонентское ответвление (1-фазное)"
                                                    If toop(0) = "3ф" Then raz = "Абонентское ответвление (3-фазное)"
                                                    If toop(0) = "3м" Then raz = "Магистральное ответвление"
                                                    Try
                                                        Dim pr1() As String = toop(1).Split(";")
                                                        raz = raz + " - линия №" + pr1(1)
                                                    Catch ex As Exception

                                                    End Try

                                                    Dim raz3 As String() = RAZDEL.Split("^")
                                                    Dim razgot As String() = RAZDELgot.Split("^")
                                                    For e1 As Integer = 0 To raz3.Length - 1
                                                        If raz = raz3(e1) Then
                                                            raz = razgot(e1)
                                                            Exit For
                                                        End If
                                                    Next e1


                                                Catch ex As Exception

                                                End Try



                                                For n1 = 1 To DataGridView130.Rows.Count - 1
                                                    If DataGridView130(2, n1).Value <> "" Then
                                                        If DataGridView130(2, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                            If DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = Nothing Then
                                                                DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31
                                                            Else
                                                                DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, n1).Value) + CDbl(st31))

                                                            End If
                                                            Exit For
                                                        End If
                                                    Else 'абонентские ответвления

                                                        If DataGridView130(1, n1).Value + " " + DataGridView130(3, n1).Value = st32 And (DataGridView130(1, n1).Tag = raz Or RAZDELgot = "") Then
                                                            If DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = Nothing Then
                                                                DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = st31

                                                            Else
                                                                DataGridView130(DataGridView130.ColumnCount - 1, n1).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, n1).Value) + CDbl(st31))

                                                            End If


                                                            Exit For
                                                        End If
                                                    End If


                                                Next n1


                                            Next


                                        Next

                                    End If


                                End If

                            Catch ex As Exception

                            End Try
                            'заполняем абоненты закончили

                        Catch ex As Exception

                        End Try
                    End If
                Next

            Catch ex As Exception

            End Try
            'обрезка таблицы по учету потерь конец

            ToolStripButton20.Visible = True
            ' These run after all earlier stages, since each of those stages catches its own
            ' errors. ToolStripButton20, ToolStripSeparator27 and ToolStripButton45 come back,
            ' while the other items hidden at the start stay hidden.
            ToolStripSeparator27.Visible = True
            ToolStripButton45.Visible = True

            ' The grid is shown with no current cell and nothing selected.
            DataGridView130.Visible = True
            DataGridView130.CurrentCell = Nothing
            DataGridView130.ClearSelection()
            ' VidSPEC is a form-level value set to 3 after the specification is built; this method
            ' does not read it.
            VidSPEC = 3
            Try
                ' Random.Next returns the lower bound when both bounds are equal, so the toast
                ' receives 2000 and its height is set to 100 on every run. Any failure while
                ' showing it is ignored.
                Dim cc As New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!!")
                cc.Height = rng.Next(100, 100)
                cc.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try


    End Sub

End Class

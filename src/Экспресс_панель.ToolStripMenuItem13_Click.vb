' Prepares the Охранная_зона dialog for one selected line, shows it, then zooms the CAD view to
' that line's poles. It scans DataGridView10 once and keeps rows of two block kinds whose column 6
' or 7 text marks the main route, optionally limited to the column 38 range from MINMAS. Each kept
' pole adds a DataGridView3 row that points at a DataGridView2 row. Poles share that row when they
' have equal type, DISTANCE value and wire list. Each new wire name adds a DataGridView1 row and
' editable DataGridView2 columns. DataGridView2 is then pre-filled from
' Первоначальная_База.DataGridView3, and the X/Y extents gathered during the scan set the zoom.
Partial Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole build as one pass that exits through labels rather than nested returns. GoTo
    ''' konec skips straight to the final Form4.Close. GoTo con still empties DataGridView10 and
    ''' fills the progress bar, but leaves chtoPRSOPRK at 0, so the dialog is not shown. The Return
    ''' after FunCAD leaves before either label. Every Catch is empty, so a failure not caught by an
    ''' inner Try ends the build silently and control falls through to the closing of Form4.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        Try
            ' Namelinii must name a line before anything runs. With an empty name the message is
            ' shown and GoTo konec jumps past the whole build to the closing of Form4, leaving
            ' Охранная_зона and DataGridView10 untouched.
            If Namelinii = "" Then MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : GoTo konec
            ' Any value of linii above 1 is refused with a critical message, so the build only
            ' runs for one line at a time. The values 0 and 1 both pass this check.
            If linii > 1 Then MsgBox("Только для одной линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo konec
            Dim otkuda As Integer = 0
            ' otkuda starts at 0 and is handed to FunCAD together with the CAD application and
            ' document objects of Form1. The next line treats a value of 1 left in it as the
            ' signal to stop.
            Form1.FunCAD(otkuda, Form1.AcadApp, Form1.Activdoc)
            ' This Return leaves the Sub directly instead of going to konec. On this path the
            ' Form4.Close at the end of the handler does not run, and neither the confirmation nor
            ' any table reset happens.
            If otkuda = 1 Then Return
            ' The confirmation comes before any table is cleared, so declining leaves the previous
            ' contents of Охранная_зона as they were.
            Dim vibor = MsgBox("Вы уверены, что хотите ПОСТРОИТЬ охранную зону ВЛ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            ' Only a Yes answer continues. No and Cancel, the two other answers a YesNoCancel box
            ' can give, jump to konec and end the handler after Form4 is closed.
            If vibor = vbNo Or vibor = vbCancel Or vibor = vbAbort Or vibor = vbIgnore Then GoTo konec
            ' Resets Охранная_зона before refilling it. The type text is emptied so the scan looks
            ' it up again, all rows of the three grids are removed, and the wire columns from an
            ' earlier run are dropped. An error here is swallowed, and the scan still runs on
            ' whatever remains.
            Try
                Охранная_зона.ComboBox1.Text = Nothing
                Охранная_зона.DataGridView1.RowCount = 0 : Охранная_зона.DataGridView2.RowCount = 0 : Охранная_зона.DataGridView3.RowCount = 0
                ' Removes DataGridView2 columns from the last one down to index 3. Going downward
                ' keeps the indexes of the columns still to be removed valid, and the three fixed
                ' columns 0 to 2 (number, type, DISTANCE value) survive. With 9 columns, indexes
                ' 8, 7, 6, 5, 4 and 3 are removed in that order; with 3 or fewer columns the loop
                ' does nothing.
                For i = Охранная_зона.DataGridView2.ColumnCount - 1 To 3 Step -1
                    Охранная_зона.DataGridView2.Columns.RemoveAt(i)
                Next
            Catch ex As Exception
            End Try
            Form1.FunMASHTAB(Form1.Activdoc)
            ' chto, minimum and maximum are passed to MINMAS, and the loop below filters by column
            ' 38 only when chto is 1 after that call. The starting range 0 to 100000000 is what
            ' stays in place if MINMAS leaves the two bounds unchanged.
            Dim chto As Integer = 0
            Dim minimum As Double = 0
            Dim maximum As Double = 100000000
            MINMAS(minimum, maximum, chto)
            ' An inverted range such as minimum 20 and maximum 5 could never match a row, so it is
            ' rejected before the scan. Equal bounds are allowed and select only rows whose column
            ' 38 equals that value.
            If minimum > maximum Then
                MsgBox("Установите корректно номера опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo konec
            End If
            ' chtoPRSOPRK becomes 1 only once the scan has finished and found at least one pole.
            ' The code after con shows the dialog and zooms only when it is 1, so any GoTo con
            ' taken before that point skips both.
            Dim chtoPRSOPRK As Integer = 0
            ' gpszoneAuto and gpszone become the two corner points passed to ZoomWindow at the
            ' end. They are set only after a successful scan, and their Z items stay 0.
            Dim gpszoneAuto(2) As Double
            Dim gpszone(2) As Double
            ' Running extents of the kept poles: delT1 and delT2 track the smallest and largest X,
            ' and delT3 and delT4 the smallest and largest Y. The start values are the ends of the
            ' span -100000000 to 1000000000, so the first kept pole with coordinates inside that
            ' span replaces all four.
            Dim delT1 As Double = 1000000000
            Dim delT2 As Double = -100000000
            Dim delT3 As Double = 1000000000
            Dim delT4 As Double = -100000000
            Try
                Dim proverka123 As Integer = 0
                Dim proverka1 As String = ""
                ' chtoestlinii records whether at least one row of either block kind passed every
                ' test. It is checked after the loop so that a line with no usable poles can be
                ' reported.
                Dim chtoestlinii As Integer = 0
                Dim proverka2 As String = ""
                ' The scan below reads DataGridView10 as it stands after MASSIVPAM has been called
                ' with the selected line name. It uses the Tag of column 0, the values of columns
                ' 1, 3, 6, 7, 8, 11, 12, 38 and DISTANCE, both Value and Tag of column 9, and the
                ' Tag of column 21.
                MASSIVPAM(Namelinii)
                Try
                    ' Collects every column 3 value that occurs more than once, each value
                    ' reported once, by comparing each row with the rows after it. For the values
                    ' 1, 2, 1, 3, 2 the result is " 1  2 ": row 0 finds its twin at row 2, row 1
                    ' finds its twin at row 4, and row 2 is skipped because " 1 " is already
                    ' listed. The outer loop stops one row early because the last row has no later
                    ' row to compare.
                    Dim predposl = DataGridView10.RowCount - 2
                    For i = 0 To predposl
                        ' Values are stored wrapped in spaces so that Contains matches whole
                        ' values only. With " 12 " listed, the value 1 is still checked, because "
                        ' 1 " is not a substring of " 12 ".
                        If proverka1.Contains(" " + DataGridView10(3, i).Value + " ") Then
                            Continue For
                        End If
                        Dim posl = DataGridView10.RowCount - 1
                        ' Exit For stops at the first later twin, so a value that occurs three
                        ' times is still appended only once.
                        For j = i + 1 To posl
                            If DataGridView10(3, i).Value = DataGridView10(3, j).Value Then
                                proverka1 = proverka1 + " " + DataGridView10(3, i).Value + " "
                                Exit For
                            End If
                        Next
                    Next
                    ' The check runs over every row of DataGridView10 before the block-kind and
                    ' range filters, so repeated values on rows that are later excluded also
                    ' trigger the warning. An error during the check is swallowed, and the build
                    ' goes on without a warning.
                    If proverka1 <> "" Then
                        proverka1 = "На трассе: " + Namelinii + "-одинаковые опоры №:" + proverka1
                        vibor = MsgBox(proverka1 + vbCr + "Продолжить???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
                        If vibor = vbNo Or vibor = vbCancel Or vibor = vbAbort Or vibor = vbIgnore Then
                            ' Declining here jumps to con with chtoPRSOPRK still 0. DataGridView10
                            ' is emptied and the progress bar filled, but the dialog is not shown
                            ' and the view is not zoomed.
                            GoTo con
                        End If
                    End If
                Catch ex As Exception : End Try

                Dim metrovv As Double = 0
                Dim mas(100, 1) As String
                Dim i1 As Integer = 0
                Dim i2 As Integer = 0
                Dim Startt As Double = 0

                Dim io As Integer = 0
                Dim io1 As Integer = 0
                Dim io2 As Integer = 0
                Dim io3 As Integer = 0
                Dim io4 As Integer = 0
                ' One pass over DataGridView10 in row order. That order decides which pole type
                ' becomes row 0 of DataGridView2 and which wire seeds DataGridView1, and so it
                ' also fixes the S numbers in the column headers.
                If DataGridView10.RowCount <> 0 Then
                    For i = 0 To DataGridView10.RowCount - 1
                        ' The bar moves one step per row, including rows the filters below reject.
                        ' It tracks progress through DataGridView10, not the number of poles kept.
                        Form4.ProgressBar1.PerformStep()
                        Dim proverkaopor As Integer = 0
                        ' With chto = 1 a row is kept only if its column 3 is not the placeholder
                        ' -//- and its column 38 lies between minimum and maximum, both ends
                        ' included. For the range 5 to 12, values 5 and 12 are kept and 13 is not.
                        ' With any other chto, every row goes on to the block tests.
                        If chto = 1 Then
                            If (DataGridView10.Item(3, i).Value <> "-//-") Then
                                If minimum <= DataGridView10.Item(38, i).Value And maximum >= DataGridView10.Item(38, i).Value Then
                                    proverkaopor = 1
                                End If
                            End If
                        Else
                            proverkaopor = 1
                        End If

                        If proverkaopor = 1 Then
                            ' Rows of the first block kind are recognised by the Tag of column 0.
                            ' A row can be handled by at most one of the two kind blocks, because
                            ' its Tag cannot equal both texts.
                            If DataGridView10.Item(0, i).Tag = "Блок_Опора_Нилед" Then
                                ' Within this kind, only rows whose column 7 reads Магистральная
                                ' линия and whose column 6 is neither of the two listed
                                ' Ответвление texts are used. Any other row of this kind adds
                                ' nothing and does not set chtoestlinii.
                                If DataGridView10.Item(6, i).Value <> "3. Ответвление" And DataGridView10.Item(6, i).Value <> "6. Ответвление (без выноски провода)" And DataGridView10.Item(7, i).Value = "Магистральная линия" Then

                                    ' BLOK4 is the object stored in column 1. Its items 17 and 1
                                    ' are read late-bound through .value for columns 4 and 5 of
                                    ' the pole's DataGridView3 row.
                                    Dim BLOK4 = DataGridView10.Item(1, i).Value
                                    Dim gpszoneAuto2(2) As Double
                                    ' Column 11 holds the pole point as an indexable (X, Y, Z)
                                    ' value. Its X and Y go to DataGridView3 and into the extents;
                                    ' its Z is not written to any grid.
                                    gpszoneAuto2 = DataGridView10.Item(11, i).Value '(X, Y, Z)

                                    ' Widens the X/Y extents with this pole. For kept poles at
                                    ' (10, 20) and (40, 5), the result is delT1 = 10, delT2 = 40,
                                    ' delT3 = 5 and delT4 = 20, which later become the zoom
                                    ' corners (10, 5) and (40, 20).
                                    Dim fgg = DataGridView10.Item(11, i).Value '(X, Y, Z)
                                    If fgg(0) > delT2 Then delT2 = fgg(0)
                                    If fgg(0) < delT1 Then delT1 = fgg(0)
                                    If fgg(1) > delT4 Then delT4 = fgg(1)
                                    If fgg(1) < delT3 Then delT3 = fgg(1)

                                    ' Masshv22v collects the first *-separated field of each
                                    ' ^-separated entry in the Tag of column 21, each prefixed by
                                    ' a semicolon, so it can be appended directly to the column 9
                                    ' wire list. A Tag of A*1*2^B*3 gives ;A;B, and a column 9
                                    ' value of C; D then becomes the wire list C; D;A;B.
                                    Dim Masshv22v As String = ""
                                    Try
                                        ' An empty Tag or the text 0 means there are no extra
                                        ' entries and leaves Masshv22v empty. An error while
                                        ' splitting is swallowed, and whatever was collected
                                        ' before it is kept.
                                        If DataGridView10.Item(21, i).Tag <> "" And DataGridView10.Item(21, i).Tag <> "0" Then
                                            Dim Masshv22 As String() = DataGridView10.Item(21, i).Tag.Split("^")
                                            For jnb = 0 To Masshv22.Length - 1
                                                Dim lol = Masshv22(jnb).Split("*")
                                                If Masshv22v = "" Then
                                                    Masshv22v = ";" + lol(0)
                                                Else
                                                    Masshv22v = Masshv22v + ";" + lol(0)
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' ComboBox1 holds the line type that chooses the column layout
                                    ' below. It is looked up from the first kept pole whose column
                                    ' 8 value appears in column 1 of
                                    ' Первоначальная_База.DataGridView1, and copied from column 3
                                    ' of that row. Once it has text, later poles skip the lookup,
                                    ' so a line that mixes types keeps the type of its first
                                    ' matched pole.
                                    Try
                                        If Охранная_зона.ComboBox1.Text = Nothing Then
                                            For n = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                ' Exit For takes the first matching row of the base
                                                ' table. When no row matches, or the matched column
                                                ' 3 is empty, the text stays empty and the next kept
                                                ' pole tries again.
                                                If DataGridView10.Item(8, i).Value = Первоначальная_База.DataGridView1.Item(1, n).Value Then
                                                    Охранная_зона.ComboBox1.Text = Первоначальная_База.DataGridView1.Item(3, n).Value
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    Охранная_зона.DataGridView3.Rows.Add()
                                    Охранная_зона.DataGridView3.Item(0, Охранная_зона.DataGridView3.RowCount - 1).Value = DataGridView10.Item(3, i).Value
                                    Охранная_зона.DataGridView3.Item(2, Охранная_зона.DataGridView3.RowCount - 1).Value = gpszoneAuto2(0)
                                    Охранная_зона.DataGridView3.Item(3, Охранная_зона.DataGridView3.RowCount - 1).Value = gpszoneAuto2(1)
                                    Охранная_зона.DataGridView3.Item(4, Охранная_зона.DataGridView3.RowCount - 1).Value = BLOK4(17).value
                                    Охранная_зона.DataGridView3.Item(5, Охранная_зона.DataGridView3.RowCount - 1).Value = BLOK4(1).value
                                    ' The pole has just received a DataGridView3 row. Column 0
                                    ' holds its column 3 value, columns 2 and 3 its X and Y, and
                                    ' columns 4 and 5 two BLOK4 items; column 1, set below, is the
                                    ' zero-based index of its DataGridView2 row. DataGridView2
                                    ' column 0 is the one-based row number as text, so the first
                                    ' type row shows 1 while the pole's column 1 holds 0.
                                    If Охранная_зона.DataGridView2.RowCount = 0 Then
                                        Охранная_зона.DataGridView2.Rows.Add()
                                        Охранная_зона.DataGridView2.Item(0, Охранная_зона.DataGridView2.RowCount - 1).Value = Охранная_зона.DataGridView2.RowCount.ToString
                                        Охранная_зона.DataGridView2.Item(1, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(8, i).Value
                                        Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(DISTANCE, i).Value
                                        Охранная_зона.DataGridView3.Item(1, Охранная_зона.DataGridView3.RowCount - 1).Value = (Охранная_зона.DataGridView2.RowCount - 1).ToString
                                        ' The wire list is column 9 with Masshv22v appended. It is
                                        ' also kept as the Tag of DataGridView2 column 2, where it
                                        ' serves as part of the type-row key and as the text
                                        ' searched for wire names during pre-filling. With an
                                        ' empty column 9 nothing is stored, so that type row has
                                        ' no Tag and lists no wires, even when Masshv22v has
                                        ' entries.
                                        Try
                                            If DataGridView10.Item(9, i).Value <> "" Then
                                                Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Tag = DataGridView10.Item(9, i).Value.ToString + Masshv22v
                                                ' Splitting C; D;A;B on semicolons gives C, " D", A
                                                ' and B. The next step strips the single leading
                                                ' space so that names compare equal whether or not
                                                ' they were written after a semicolon and a space.
                                                Dim sp = (DataGridView10.Item(9, i).Value.ToString + Masshv22v).Split(";")
                                                For n = 0 To sp.Length - 1
                                                    ' Only one leading space is removed, so two spaces
                                                    ' leave one. Substring(0, 1) throws on an empty
                                                    ' item, as produced by two semicolons in a row. The
                                                    ' Try around the list then catches it, and the rest
                                                    ' of this pole's wire list is not processed,
                                                    ' although the Tag has already been stored.
                                                    If sp(n).Substring(0, 1) = " " Then
                                                        sp(n) = sp(n).Remove(0, 1)
                                                    End If
                                                    ' The first wire of the first pole type seeds
                                                    ' DataGridView1. The Continue For below sends the
                                                    ' following wires of that type to the single-pass
                                                    ' block after it, which adds each name not listed
                                                    ' yet.
                                                    If Охранная_зона.DataGridView1.RowCount = 0 Then
                                                        Охранная_зона.DataGridView1.Rows.Add()
                                                        Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                        Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = sp(n)
                                                        Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString
                                                        Try
                                                            ' The column layout depends on the line type in
                                                            ' ComboBox1. For "Совместная", wires whose name
                                                            ' contains TELREVAN-1, TELREVAN-2 or TELREVAN-4 get one column and
                                                            ' all other wires get three. For "ВЛ 0,4кВ", every
                                                            ' wire gets one column. For any other text,
                                                            ' including empty, every wire gets three.
                                                            If Охранная_зона.ComboBox1.Text = "Совместная" Then
                                                                ' The header number is DataGridView1.RowCount read
                                                                ' after the wire's row was added, so it equals that
                                                                ' row's column 2. The wire whose row is second gets
                                                                ' S2, мм, or S2(a), мм, S2(b), мм and S2(c), мм.
                                                                ' Headers must keep the S, then the number, then a
                                                                ' comma or an opening bracket.
                                                                If sp(n).Contains("TELREVAN-1") Or sp(n).Contains("TELREVAN-2") Or sp(n).Contains("TELREVAN-4") Then
                                                                    Try
                                                                        ' Every wire column is built the same way: 80 pixels
                                                                        ' wide, yellow with black text, centred, not
                                                                        ' sortable and editable. Only HeaderText differs.
                                                                        ' Each column has its own Try, so a failure while
                                                                        ' adding one leaves the others in place.
                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Else
                                                                    ' For a three-column wire the m loop adds the (a),
                                                                    ' (b) and (c) columns in that order. The pre-fill
                                                                    ' step hands out matching values from the base table
                                                                    ' in the same order.
                                                                    For m = 1 To 3
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Next
                                                                End If
                                                            Else
                                                                If Охранная_зона.ComboBox1.Text = "ВЛ 0,4кВ" Then
                                                                    Try
                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Else
                                                                    For m = 1 To 3
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Next
                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        ' A Трос row and column are added only when the Tag
                                                        ' of column 9 holds text other than empty or 0 and
                                                        ' its first semicolon-separated item is not empty. A
                                                        ' Tag such as ;X has an empty first item and adds
                                                        ' nothing.
                                                        Try
                                                            If DataGridView10.Item(9, i).Tag <> "" And DataGridView10.Item(9, i).Tag <> "0" Then

                                                                Dim MassT As String() = DataGridView10.Item(9, i).Tag.Split(";")
                                                                If MassT(0) <> "" Then
                                                                    Охранная_зона.DataGridView1.Rows.Add()
                                                                    Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                                    Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = "Трос"
                                                                    Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString

                                                                    Try

                                                                        ' This column's header is exactly Трос, with no S
                                                                        ' number. The pre-fill step recognises it by that
                                                                        ' text and links it to the DataGridView1 row named
                                                                        ' Трос instead of matching by number.
                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "Трос"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try

                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        Continue For
                                                    End If

                                                    ' A wire already listed in column 1 of DataGridView1
                                                    ' adds no row and no columns, so a name shared by
                                                    ' several pole types gets a single set of columns.
                                                    ' The comparison is made after the leading space is
                                                    ' stripped, so names that still differ in inner
                                                    ' spacing count as different wires.
                                                    If Охранная_зона.DataGridView1.Rows.Cast(Of DataGridViewRow).Any(Function(w) w.Cells(1).Value = sp(n)) Then Continue For
                                                    For n222 = 0 To 0
                                                        Охранная_зона.DataGridView1.Rows.Add()
                                                        Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                        Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = sp(n)
                                                        Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString
                                                        ' The same layout rules apply as for the seeding
                                                        ' wire. The header number again comes from
                                                        ' DataGridView1.RowCount just after this wire's row
                                                        ' was added, for example S3 when its row is the
                                                        ' third one.
                                                        Try
                                                            If Охранная_зона.ComboBox1.Text = "Совместная" Then
                                                                If sp(n).Contains("TELREVAN-1") Or sp(n).Contains("TELREVAN-2") Or sp(n).Contains("TELREVAN-4") Then
                                                                    Try
                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Else
                                                                    For m = 1 To 3
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Next
                                                                End If
                                                            Else
                                                                If Охранная_зона.ComboBox1.Text = "ВЛ 0,4кВ" Then
                                                                    Try
                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Else
                                                                    For m = 1 To 3
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Next
                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        ' Checked after each wire added in this pass, with
                                                        ' the same test on the Tag of column 9 as for the
                                                        ' seeding wire.
                                                        Try
                                                            If DataGridView10.Item(9, i).Tag <> "" And DataGridView10.Item(9, i).Tag <> "0" Then

                                                                Dim MassT As String() = DataGridView10.Item(9, i).Tag.Split(";")
                                                                If MassT(0) <> "" Then
                                                                    Охранная_зона.DataGridView1.Rows.Add()
                                                                    Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                                    Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = "Трос"
                                                                    Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString

                                                                    Try

                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "Трос"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try

                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                    Next

                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        ' A later pole reuses an existing type row only when all
                                        ' three keys match: column 1 equals its column 8 value,
                                        ' column 2 equals its DISTANCE value, and the Tag of
                                        ' column 2 equals its full wire list. Two poles with the
                                        ' same type and DISTANCE but with the wire lists C;A and
                                        ' C;B therefore get two type rows.
                                        Dim proverkaid = 0
                                        For jj = 0 To Охранная_зона.DataGridView2.RowCount - 1
                                            ' The wire list is compared as one whole string, so
                                            ' the same wires in a different order, or written with
                                            ' different spacing, produce a new type row.
                                            If Охранная_зона.DataGridView2.Item(1, jj).Value = DataGridView10.Item(8, i).Value And Охранная_зона.DataGridView2.Item(2, jj).Value = DataGridView10.Item(DISTANCE, i).Value And Охранная_зона.DataGridView2.Item(2, jj).Tag = DataGridView10.Item(9, i).Value.ToString + Masshv22v Then
                                                Охранная_зона.DataGridView3.Item(1, Охранная_зона.DataGridView3.RowCount - 1).Value = jj.ToString
                                                proverkaid = 1
                                                Exit For
                                            End If
                                        Next
                                        ' No match was found, so a new type row is appended and
                                        ' the pole's DataGridView3 column 1 gets its zero-based
                                        ' index. The wire list is then stored as the Tag and split
                                        ' into names, as for the first row.
                                        If proverkaid = 0 Then
                                            Охранная_зона.DataGridView2.Rows.Add()
                                            Охранная_зона.DataGridView2.Item(0, Охранная_зона.DataGridView2.RowCount - 1).Value = Охранная_зона.DataGridView2.RowCount.ToString
                                            Охранная_зона.DataGridView2.Item(1, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(8, i).Value
                                            Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(DISTANCE, i).Value
                                            Охранная_зона.DataGridView3.Item(1, Охранная_зона.DataGridView3.RowCount - 1).Value = (Охранная_зона.DataGridView2.RowCount - 1).ToString
                                            Try
                                                ' With an empty column 9 the new type row gets no
                                                ' Tag and lists no wires, even when Masshv22v has
                                                ' entries.
                                                If DataGridView10.Item(9, i).Value <> "" Then
                                                    Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Tag = DataGridView10.Item(9, i).Value.ToString + Masshv22v
                                                    Dim sp = (DataGridView10.Item(9, i).Value.ToString + Masshv22v).Split(";")
                                                    For n = 0 To sp.Length - 1
                                                        If sp(n).Substring(0, 1) = " " Then
                                                            sp(n) = sp(n).Remove(0, 1)
                                                        End If
                                                        ' DataGridView1 is seeded only in the branch for the
                                                        ' first type row. Here new wires only extend a list
                                                        ' that already exists. If the first type row added
                                                        ' no wires, the wires of every later type are
                                                        ' skipped, together with their Трос rows.
                                                        If Охранная_зона.DataGridView1.RowCount = 0 Then
                                                            Continue For
                                                        End If
                                                        Dim proverkaprovod = 0
                                                        ' A linear search of column 1 for the wire name. It
                                                        ' does the same job as the Any test used in the
                                                        ' first-row branch.
                                                        For jjj = 0 To Охранная_зона.DataGridView1.RowCount - 1
                                                            If Охранная_зона.DataGridView1.Item(1, jjj).Value = sp(n) Then
                                                                proverkaprovod = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If proverkaprovod = 0 Then
                                                            Охранная_зона.DataGridView1.Rows.Add()
                                                            Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                            Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = sp(n)
                                                            Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString
                                                            ' A new wire gets its row and columns under the same
                                                            ' layout rules and header numbering as in the
                                                            ' first-row branch.
                                                            Try
                                                                If Охранная_зона.ComboBox1.Text = "Совместная" Then
                                                                    If sp(n).Contains("TELREVAN-1") Or sp(n).Contains("TELREVAN-2") Or sp(n).Contains("TELREVAN-4") Then
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Else
                                                                        For m = 1 To 3
                                                                            Try
                                                                                Dim alfact = New DataGridViewTextBoxColumn
                                                                                With alfact
                                                                                    If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                    If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                    If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                    .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                    .Width = 80
                                                                                    .DefaultCellStyle.BackColor = Color.Yellow
                                                                                    .DefaultCellStyle.ForeColor = Color.Black
                                                                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                    .ReadOnly = False
                                                                                End With
                                                                                Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                            Catch ex As Exception
                                                                            End Try
                                                                        Next
                                                                    End If
                                                                Else
                                                                    If Охранная_зона.ComboBox1.Text = "ВЛ 0,4кВ" Then
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Else
                                                                        For m = 1 To 3
                                                                            Try
                                                                                Dim alfact = New DataGridViewTextBoxColumn
                                                                                With alfact
                                                                                    If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                    If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                    If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                    .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                    .Width = 80
                                                                                    .DefaultCellStyle.BackColor = Color.Yellow
                                                                                    .DefaultCellStyle.ForeColor = Color.Black
                                                                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                    .ReadOnly = False
                                                                                End With
                                                                                Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                            Catch ex As Exception
                                                                            End Try
                                                                        Next
                                                                    End If
                                                                End If
                                                            Catch ex As Exception
                                                            End Try
                                                            ' The Трос row and column follow each newly listed
                                                            ' wire of this type under the same Tag test on
                                                            ' column 9.
                                                            Try
                                                                If DataGridView10.Item(9, i).Tag <> "" And DataGridView10.Item(9, i).Tag <> "0" Then

                                                                    Dim MassT As String() = DataGridView10.Item(9, i).Tag.Split(";")
                                                                    If MassT(0) <> "" Then
                                                                        Охранная_зона.DataGridView1.Rows.Add()
                                                                        Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                                        Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = "Трос"
                                                                        Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString

                                                                        Try

                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                .HeaderText = "Трос"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try

                                                                    End If
                                                                End If
                                                            Catch ex As Exception
                                                            End Try
                                                        End If
                                                    Next
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If

                                    ' Set only after a row of this kind has passed every test,
                                    ' whether or not its type row or wires were new.
                                    chtoestlinii = 1
                                End If
                            End If

                            ' The second block kind is told apart by the Tag of column 0. Its rows
                            ' are kept when column 6 reads Основная трасса, with no test on column
                            ' 7. The steps match the first kind, except that DataGridView3 columns
                            ' 4 and 5 come from BLOK4 item 28 and a computed angle.
                            If DataGridView10.Item(0, i).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                If DataGridView10.Item(6, i).Value = "Основная трасса" Then

                                    ' BLOK4 is again the object in column 1; for this kind only
                                    ' its item 28 is read.
                                    Dim BLOK4 = DataGridView10.Item(1, i).Value
                                    Dim gpszoneAuto2(2) As Double
                                    gpszoneAuto2 = DataGridView10.Item(11, i).Value '(X, Y, Z)

                                    ' Both kinds share the same X/Y extents, so a line holding
                                    ' poles of both kinds zooms to all of them together.
                                    Dim fgg = DataGridView10.Item(11, i).Value '(X, Y, Z)
                                    If fgg(0) > delT2 Then delT2 = fgg(0)
                                    If fgg(0) < delT1 Then delT1 = fgg(0)
                                    If fgg(1) > delT4 Then delT4 = fgg(1)
                                    If fgg(1) < delT3 Then delT3 = fgg(1)

                                    ' Masshv22v is built from the Tag of column 21 exactly as for
                                    ' the first kind. Both kinds feed the same type rows and the
                                    ' same wire list.
                                    Dim Masshv22v As String = ""
                                    Try
                                        If DataGridView10.Item(21, i).Tag <> "" And DataGridView10.Item(21, i).Tag <> "0" Then
                                            Dim Masshv22 As String() = DataGridView10.Item(21, i).Tag.Split("^")
                                            For jnb = 0 To Masshv22.Length - 1
                                                Dim lol = Masshv22(jnb).Split("*")
                                                If Masshv22v = "" Then
                                                    Masshv22v = ";" + lol(0)
                                                Else
                                                    Masshv22v = Masshv22v + ";" + lol(0)
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' The type lookup is shared with the first kind. Whichever
                                    ' kept pole of either kind first finds a base row with text
                                    ' sets ComboBox1 for the rest of the run.
                                    Try
                                        If Охранная_зона.ComboBox1.Text = Nothing Then
                                            For n = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                If DataGridView10.Item(8, i).Value = Первоначальная_База.DataGridView1.Item(1, n).Value Then
                                                    Охранная_зона.ComboBox1.Text = Первоначальная_База.DataGridView1.Item(3, n).Value
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' cop stays 0 when both ways of getting the angle fail. It
                                    ' ends up in column 5 of the pole's DataGridView3 row.
                                    Dim cop As Double = 0

                                    Try
                                        Dim gpszone2 = New Double(2) {}
                                        ' Column 12 holds a second point. The angle taken is that
                                        ' of the direction from the pole point in column 11 to
                                        ' this point.
                                        gpszone2 = DataGridView10.Item(12, i).Value '(X, Y, Z)
                                        ' AngleFromXAxis returns the angle of that direction
                                        ' measured from the X axis, in radians. If it throws, the
                                        ' outer Catch also skips the line-based path below, and
                                        ' cop remains 0.
                                        cop = Form1.Activdoc.Utility.AngleFromXAxis(gpszoneAuto2, gpszone2)
                                        Try

                                            ' When Form1.progIDstr names NanoCAD or BricsCAD as
                                            ' the host, the angle is taken instead from the Angle
                                            ' of a temporary line drawn between the same two
                                            ' points. If drawing fails, cop keeps the
                                            ' AngleFromXAxis value.
                                            If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                                Dim pLine = Form1.Activdoc.ModelSpace.AddLine(gpszoneAuto2, gpszone2)
                                                cop = pLine.Angle
                                                ' The temporary line exists only long enough for its
                                                ' angle to be read.
                                                pLine.delete
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Catch ex As Exception
                                    End Try


                                    Охранная_зона.DataGridView3.Rows.Add()
                                    Охранная_зона.DataGridView3.Item(0, Охранная_зона.DataGridView3.RowCount - 1).Value = DataGridView10.Item(3, i).Value
                                    Охранная_зона.DataGridView3.Item(2, Охранная_зона.DataGridView3.RowCount - 1).Value = gpszoneAuto2(0)
                                    Охранная_зона.DataGridView3.Item(3, Охранная_зона.DataGridView3.RowCount - 1).Value = gpszoneAuto2(1)
                                    Охранная_зона.DataGridView3.Item(4, Охранная_зона.DataGridView3.RowCount - 1).Value = BLOK4(28).value
                                    Охранная_зона.DataGridView3.Item(5, Охранная_зона.DataGridView3.RowCount - 1).Value = cop
                                    ' DataGridView3 row for this kind: columns 0, 2 and 3 are
                                    ' filled as for the first kind, column 4 from BLOK4 item 28,
                                    ' and column 5 with the angle cop. From here the type-row and
                                    ' wire handling repeat the first kind's steps unchanged.
                                    If Охранная_зона.DataGridView2.RowCount = 0 Then
                                        Охранная_зона.DataGridView2.Rows.Add()
                                        Охранная_зона.DataGridView2.Item(0, Охранная_зона.DataGridView2.RowCount - 1).Value = Охранная_зона.DataGridView2.RowCount.ToString
                                        Охранная_зона.DataGridView2.Item(1, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(8, i).Value
                                        Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(DISTANCE, i).Value
                                        Охранная_зона.DataGridView3.Item(1, Охранная_зона.DataGridView3.RowCount - 1).Value = (Охранная_зона.DataGridView2.RowCount - 1).ToString
                                        Try
                                            ' Same wire-list handling as for the first kind. The
                                            ' combined list becomes the Tag of column 2 and is
                                            ' split into names; an empty column 9 leaves the type
                                            ' row without a Tag and without wires.
                                            If DataGridView10.Item(9, i).Value <> "" Then
                                                Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Tag = DataGridView10.Item(9, i).Value.ToString + Masshv22v
                                                Dim sp = (DataGridView10.Item(9, i).Value.ToString + Masshv22v).Split(";")
                                                For n = 0 To sp.Length - 1
                                                    If sp(n).Substring(0, 1) = " " Then
                                                        sp(n) = sp(n).Remove(0, 1)
                                                    End If
                                                    If Охранная_зона.DataGridView1.RowCount = 0 Then
                                                        Охранная_зона.DataGridView1.Rows.Add()
                                                        Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                        Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = sp(n)
                                                        Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString
                                                        ' The column layout follows the ComboBox1 text
                                                        ' exactly as for the first kind.
                                                        Try
                                                            If Охранная_зона.ComboBox1.Text = "Совместная" Then
                                                                If sp(n).Contains("TELREVAN-1") Or sp(n).Contains("TELREVAN-2") Or sp(n).Contains("TELREVAN-4") Then
                                                                    Try
                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Else
                                                                    For m = 1 To 3
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Next
                                                                End If
                                                            Else
                                                                If Охранная_зона.ComboBox1.Text = "ВЛ 0,4кВ" Then
                                                                    Try
                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Else
                                                                    For m = 1 To 3
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Next
                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        ' The Трос row and column are added under the same
                                                        ' test on the Tag of column 9 as for the first kind.
                                                        Try
                                                            If DataGridView10.Item(9, i).Tag <> "" And DataGridView10.Item(9, i).Tag <> "0" Then

                                                                Dim MassT As String() = DataGridView10.Item(9, i).Tag.Split(";")
                                                                If MassT(0) <> "" Then
                                                                    Охранная_зона.DataGridView1.Rows.Add()
                                                                    Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                                    Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = "Трос"
                                                                    Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString

                                                                    Try

                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "Трос"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try

                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        Continue For
                                                    End If

                                                    ' Skips wires already listed, using the same exact
                                                    ' column 1 comparison.
                                                    If Охранная_зона.DataGridView1.Rows.Cast(Of DataGridViewRow).Any(Function(w) w.Cells(1).Value = sp(n)) Then Continue For
                                                    ' Runs once: it adds the new wire's row and columns,
                                                    ' then the Трос row and column when the Tag of
                                                    ' column 9 allows.
                                                    For n222 = 0 To 0
                                                        Охранная_зона.DataGridView1.Rows.Add()
                                                        Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                        Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = sp(n)
                                                        Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString
                                                        Try
                                                            If Охранная_зона.ComboBox1.Text = "Совместная" Then
                                                                If sp(n).Contains("TELREVAN-1") Or sp(n).Contains("TELREVAN-2") Or sp(n).Contains("TELREVAN-4") Then
                                                                    Try
                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Else
                                                                    For m = 1 To 3
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Next
                                                                End If
                                                            Else
                                                                If Охранная_зона.ComboBox1.Text = "ВЛ 0,4кВ" Then
                                                                    Try
                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Else
                                                                    For m = 1 To 3
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Next
                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            If DataGridView10.Item(9, i).Tag <> "" And DataGridView10.Item(9, i).Tag <> "0" Then

                                                                Dim MassT As String() = DataGridView10.Item(9, i).Tag.Split(";")
                                                                If MassT(0) <> "" Then
                                                                    Охранная_зона.DataGridView1.Rows.Add()
                                                                    Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                                    Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = "Трос"
                                                                    Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString

                                                                    Try

                                                                        Dim alfact = New DataGridViewTextBoxColumn
                                                                        With alfact
                                                                            .HeaderText = "Трос"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                    Catch ex As Exception
                                                                    End Try

                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                    Next

                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    Else
                                        ' Type rows are shared across the two kinds. A pole of
                                        ' this kind reuses a row created by the first kind when
                                        ' type, DISTANCE value and wire list all match.
                                        Dim proverkaid = 0
                                        For jj = 0 To Охранная_зона.DataGridView2.RowCount - 1
                                            If Охранная_зона.DataGridView2.Item(1, jj).Value = DataGridView10.Item(8, i).Value And Охранная_зона.DataGridView2.Item(2, jj).Value = DataGridView10.Item(DISTANCE, i).Value And Охранная_зона.DataGridView2.Item(2, jj).Tag = DataGridView10.Item(9, i).Value.ToString + Masshv22v Then
                                                Охранная_зона.DataGridView3.Item(1, Охранная_зона.DataGridView3.RowCount - 1).Value = jj.ToString
                                                proverkaid = 1
                                                Exit For
                                            End If
                                        Next
                                        If proverkaid = 0 Then
                                            Охранная_зона.DataGridView2.Rows.Add()
                                            Охранная_зона.DataGridView2.Item(0, Охранная_зона.DataGridView2.RowCount - 1).Value = Охранная_зона.DataGridView2.RowCount.ToString
                                            Охранная_зона.DataGridView2.Item(1, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(8, i).Value
                                            Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(DISTANCE, i).Value
                                            Охранная_зона.DataGridView3.Item(1, Охранная_зона.DataGridView3.RowCount - 1).Value = (Охранная_зона.DataGridView2.RowCount - 1).ToString
                                            Try
                                                If DataGridView10.Item(9, i).Value <> "" Then
                                                    Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Tag = DataGridView10.Item(9, i).Value.ToString + Masshv22v
                                                    Dim sp = (DataGridView10.Item(9, i).Value.ToString + Masshv22v).Split(";")
                                                    For n = 0 To sp.Length - 1
                                                        If sp(n).Substring(0, 1) = " " Then
                                                            sp(n) = sp(n).Remove(0, 1)
                                                        End If
                                                        ' As with the first kind, wires of a new type row
                                                        ' are added only when DataGridView1 already has
                                                        ' rows.
                                                        If Охранная_зона.DataGridView1.RowCount = 0 Then
                                                            Continue For
                                                        End If
                                                        Dim proverkaprovod = 0
                                                        For jjj = 0 To Охранная_зона.DataGridView1.RowCount - 1
                                                            If Охранная_зона.DataGridView1.Item(1, jjj).Value = sp(n) Then
                                                                proverkaprovod = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If proverkaprovod = 0 Then
                                                            Охранная_зона.DataGridView1.Rows.Add()
                                                            Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                            Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = sp(n)
                                                            Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString
                                                            Try
                                                                If Охранная_зона.ComboBox1.Text = "Совместная" Then
                                                                    If sp(n).Contains("TELREVAN-1") Or sp(n).Contains("TELREVAN-2") Or sp(n).Contains("TELREVAN-4") Then
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Else
                                                                        For m = 1 To 3
                                                                            Try
                                                                                Dim alfact = New DataGridViewTextBoxColumn
                                                                                With alfact
                                                                                    If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                    If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                    If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                    .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                    .Width = 80
                                                                                    .DefaultCellStyle.BackColor = Color.Yellow
                                                                                    .DefaultCellStyle.ForeColor = Color.Black
                                                                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                    .ReadOnly = False
                                                                                End With
                                                                                Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                            Catch ex As Exception
                                                                            End Try
                                                                        Next
                                                                    End If
                                                                Else
                                                                    If Охранная_зона.ComboBox1.Text = "ВЛ 0,4кВ" Then
                                                                        Try
                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    Else
                                                                        For m = 1 To 3
                                                                            Try
                                                                                Dim alfact = New DataGridViewTextBoxColumn
                                                                                With alfact
                                                                                    If m = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                    If m = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                    If m = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                    .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                    .Width = 80
                                                                                    .DefaultCellStyle.BackColor = Color.Yellow
                                                                                    .DefaultCellStyle.ForeColor = Color.Black
                                                                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                    .ReadOnly = False
                                                                                End With
                                                                                Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                            Catch ex As Exception
                                                                            End Try
                                                                        Next
                                                                    End If
                                                                End If
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                If DataGridView10.Item(9, i).Tag <> "" And DataGridView10.Item(9, i).Tag <> "0" Then

                                                                    Dim MassT As String() = DataGridView10.Item(9, i).Tag.Split(";")
                                                                    If MassT(0) <> "" Then
                                                                        Охранная_зона.DataGridView1.Rows.Add()
                                                                        Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                                        Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = "Трос"
                                                                        Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString

                                                                        Try

                                                                            Dim alfact = New DataGridViewTextBoxColumn
                                                                            With alfact
                                                                                .HeaderText = "Трос"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(alfact)
                                                                        Catch ex As Exception
                                                                        End Try

                                                                    End If
                                                                End If
                                                            Catch ex As Exception
                                                            End Try
                                                        End If
                                                    Next
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If

                                    End If

                                    ' Poles of either kind set the same flag.
                                    chtoestlinii = 1

                                End If
                            End If

                        End If

                    Next
                End If
                ' No row of either kind passed the filters. The message names the line, and GoTo
                ' con ends the build without the dialog; DataGridView10 is still emptied, and the
                ' grids of Охранная_зона stay as cleared at the start.
                If chtoestlinii = 0 Then
                    MsgBox("НЕ обнаружена линия: " + Namelinii, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : GoTo con
                End If

                ' Marks the scan as finished, so the block after con shows the dialog and zooms.
                chtoPRSOPRK = 1

                ' The kept poles' extents become the zoom window when they span any distance in X
                ' or in Y. Poles at (10, 20) and (40, 5) give the corners (10, 5) and (40, 20). If
                ' all kept poles share one X, or one Y, the window has zero width or height on
                ' that axis and is still used as it is.
                If delT2 <> delT1 Or delT4 <> delT3 Then
                    gpszoneAuto(0) = delT1
                    gpszoneAuto(1) = delT3
                    gpszone(0) = delT2
                    gpszone(1) = delT4
                Else
                    ' All kept poles lie at one point, so a 60-unit square is centred on it. A
                    ' single pole at (100, 200) gives the corners (70, 170) and (130, 230).
                    gpszoneAuto(0) = delT1 - 30
                    gpszoneAuto(1) = delT3 - 30
                    gpszone(0) = gpszoneAuto(0) + 60
                    gpszone(1) = gpszoneAuto(1) + 60
                End If
' Reached by normal flow after the scan and by the two early GoTo con jumps; chtoPRSOPRK tells
' these paths apart.
con:
                ' DataGridView10 is emptied on every path through con, whether or not the scan
                ' finished.
                DataGridView10.RowCount = 0
                ' Sets the bar to its maximum however many steps the scan took, including none on
                ' an early jump.
                Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum

                ' Only a finished scan with at least one kept pole reaches the dialog and the
                ' zoom.
                If chtoPRSOPRK = 1 Then
                    ' Clearing the text and writing it back makes ComboBox1 report a change even
                    ' though its final text equals the one found during the scan. Any handler of
                    ' its text change therefore runs again with the complete tables in place. With
                    ' an empty text, both assignments leave it empty.
                    Dim ghj = Охранная_зона.ComboBox1.Text
                    Охранная_зона.ComboBox1.Text = Nothing
                    Охранная_зона.ComboBox1.Text = ghj


                    Try
                        ' Pre-fills the wire columns of each type row from
                        ' Первоначальная_База.DataGridView3. One Try covers the whole loop, so an
                        ' error on any row stops filling at that point and leaves the cells of
                        ' that row and all later rows as they are.
                        For m = 0 To Охранная_зона.DataGridView2.RowCount - 1
                            For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                ' The base row must match on two keys: its column 1 equals the
                                ' type row's DISTANCE value in column 2, and its column 11 equals
                                ' the type text in column 1. A type row with no matching base row
                                ' keeps empty, editable wire cells, while its ownerless columns
                                ' are not marked.
                                If Первоначальная_База.DataGridView3.Item(1, n).Value = Охранная_зона.DataGridView2.Item(2, m).Value And Первоначальная_База.DataGridView3.Item(11, n).Value = Охранная_зона.DataGridView2.Item(1, m).Value Then
                                    ' keeep holds up to 51 name/value pairs, indices 0 to 50, and
                                    ' kl counts the pairs read. A 52nd pair raises an index error
                                    ' inside the per-part Try, so reading stops there with 51
                                    ' pairs kept.
                                    Dim keeep(1, 50) As String
                                    Dim kl = 0
                                    ' Column 17 is used only when it holds text that splits on ^
                                    ' into exactly two parts. With one part, or with three or
                                    ' more, kl stays 0: every column that has an owner is left as
                                    ' it is, and the ownerless columns still get -//-.
                                    If Первоначальная_База.DataGridView3.Item(17, n).Value.ToString <> "" Then
                                        Dim fhg = Первоначальная_База.DataGridView3.Item(17, n).Value.ToString.Split("^")
                                        If fhg.Length = 2 Then
                                            Try
                                                Dim fhgd = fhg(0).Split("*")
                                                ' Each part is read as consecutive triples of
                                                ' *-separated fields, with the first field as the
                                                ' name and the third as the value; an incomplete
                                                ' trailing triple is ignored. For A*x*150*B*y*200*C,
                                                ' the length 7 gives the bound 7 / 3 - 1 = 1.33. jk
                                                ' therefore runs 0 and 1 and yields (A, 150) and (B,
                                                ' 200), and C is dropped.
                                                For jk = 0 To fhgd.Length / 3 - 1
                                                    keeep(0, kl) = fhgd(jk * 3)
                                                    keeep(1, kl) = fhgd(jk * 3 + 2)
                                                    kl = kl + 1
                                                Next
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                Dim fhgd = fhg(1).Split("*")
                                                For jk = 0 To fhgd.Length / 3 - 1
                                                    keeep(0, kl) = fhgd(jk * 3)
                                                    ' The second part is read the same way, continuing
                                                    ' at kl, with each value prefixed by a minus sign. A
                                                    ' second part of C*z*300 adds (C, -300) after the
                                                    ' pairs of the first part.
                                                    keeep(1, kl) = "-" + fhgd(jk * 3 + 2)
                                                    kl = kl + 1
                                                Next
                                            Catch ex As Exception

                                            End Try

                                        End If

                                    End If

                                    ' Walks the wire columns from index 3, the first index after
                                    ' the three fixed columns. For each one it looks for the
                                    ' DataGridView1 entry that owns it for this type row. A column
                                    ' with no owner is set to -//- and made read-only, so it
                                    ' cannot be edited for this type.
                                    For kk = 3 To Охранная_зона.DataGridView2.ColumnCount - 1
                                        Dim proverkastolber = ""
                                        ' Exit For keeps the first owning wire in DataGridView1
                                        ' order. The pattern S, number, then [,(]* keeps wire 1
                                        ' from claiming wire 12's columns: S12, мм fails S1[,(]*
                                        ' because the character after S1 is 2, not a comma or a
                                        ' bracket.
                                        For hh = 0 To Охранная_зона.DataGridView1.RowCount - 1
                                            ' A column belongs to a wire when its header
                                            ' carries that wire's DataGridView1 number (column
                                            ' 2) right after its "S", and the pole type's wire
                                            ' string, kept in the Tag of column 2, contains the
                                            ' wire name. A row whose column 9 list was empty
                                            ' has no Tag and so no wire.
                                            If Охранная_зона.DataGridView2.Columns(kk).HeaderText Like "S" + Охранная_зона.DataGridView1.Item(2, hh).Value + "[,(]*" And Convert.ToString(Охранная_зона.DataGridView2.Item(2, m).Tag).Contains(Охранная_зона.DataGridView1.Item(1, hh).Value) Then
                                                proverkastolber = Охранная_зона.DataGridView1.Item(1, hh).Value
                                                Exit For
                                            ElseIf Охранная_зона.DataGridView2.Columns(kk).HeaderText = "Трос" Then
                                                If Охранная_зона.DataGridView1.Item(1, hh).Value = "Трос" Then
                                                    proverkastolber = Охранная_зона.DataGridView1.Item(1, hh).Value
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                        ' Each owned column takes the value of the first unused
                                        ' pair whose name occurs within the owner's wire name. If
                                        ' wire AC-70 owns S1(a), S1(b) and S1(c) and the pairs are
                                        ' (AC, 1200), (AC, 1500) and (AC, -900), the cells receive
                                        ' 1200, 1500 and -900 in column order. A fourth column
                                        ' owned by the same wire would find no pair left and stay
                                        ' empty.
                                        If proverkastolber <> "" Then
                                            For g = 0 To kl - 1
                                                ' Once a pair is used, its name is replaced by the
                                                ' marker text ХВАТИТ and skipped from then on, so
                                                ' each value fills one cell only.
                                                If keeep(0, g) <> "ХВАТИТ" Then
                                                    If proverkastolber.Contains(keeep(0, g)) Then
                                                        Охранная_зона.DataGridView2.Item(kk, m).Value = keeep(1, g)
                                                        keeep(0, g) = "ХВАТИТ"
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        Else
                                            Охранная_зона.DataGridView2.Item(kk, m).Value = "-//-"
                                            Охранная_зона.DataGridView2.Item(kk, m).ReadOnly = True
                                        End If
                                    Next
                                    ' Only the first base row that matches both keys is used for a
                                    ' type row.
                                    Exit For
                                End If
                            Next
                        Next
                    Catch ex As Exception

                    End Try

                    Охранная_зона.DataGridView1.CurrentCell = Nothing
                    Охранная_зона.DataGridView1.ClearSelection()
                    Охранная_зона.DataGridView2.CurrentCell = Nothing
                    Охранная_зона.DataGridView2.ClearSelection()
                    Охранная_зона.DataGridView3.CurrentCell = Nothing
                    Охранная_зона.DataGridView3.ClearSelection()
                    ' Form4 is closed before the modal dialog opens, so it does not stay on screen
                    ' while Охранная_зона waits; a failure to close it is ignored.
                    Try
                        Form4.Close()
                    Catch ex As Exception
                    End Try
                    Охранная_зона.ShowDialog()
                    ' FunActiv runs after the user has closed the dialog and before the zoom,
                    ' which goes through Form1.Activdoc.
                    Form1.FunActiv()
                    ' ZoomWindow takes the lower-left corner and then the upper-right corner.
                    ' gpszoneAuto holds the minima and gpszone the maxima.
                    Form1.Activdoc.Application.ZoomWindow(gpszoneAuto, gpszone)
                End If
            Catch ex As Exception
            End Try
' Target of every GoTo konec. From here control leaves the outer Try and reaches the final
' Form4.Close.
konec:
        Catch ex As Exception
        End Try
        ' Form4 is closed on every path that reaches the end of the Sub, including after the
        ' dialog, where it was already closed once. Only the Return after FunCAD skips this step.
        Try
            Form4.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class

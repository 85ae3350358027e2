' Rebuilds the editor's main table from the drawing open in a running AutoCAD. After a Yes answer
' and a busy check, it selects the block references named Кабельная линия, Муфта, ГНБ and Труба,
' and lists their layers in ComboBox1, leaving out names that contain "#". For each listed layer,
' MASSIV fills DataGridView2 and the DDD array. Each DataGridView2 row is copied into
' DataGridView1, and each still-free DDD entry that lies on that row's segment is inserted below
' it, ordered by distance from the segment's first end. Entries that no segment claims go to
' DataGridView4, and the shared koff flag reads 1 while the handler runs.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The early GoTo ok jumps and the normal end both reach label ok, which hides and resets the
    ''' progress bar and lowers koff.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        '1-Заполнение и Пересчет
        koff = 1
        Dim result As Integer = MsgBox("Вы уверены, что хотите заполнить ТАБЛИЦУ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
        ' Only Yes continues. With YesNoCancel the Abort and Ignore results can't occur, so No,
        ' Cancel or closing the box jumps straight to ok without touching the table.
        If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then GoTo ok
        Try
            ' Attaches to an AutoCAD instance that is already running, through the COM ProgID held
            ' in Кабель_основная.progIDstr. GetActiveObject throws when no such instance is
            ' registered, and the Catch then reports the error and ends the run. The active
            ' document taken here is the one that all later drawing calls in this handler use.
            AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Activdoc = AcadApp.ActiveDocument
            AcadApp.Visible = True
        Catch
            MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo ok
        End Try
        Try
            ' IsQuiescent is False while AutoCAD is running a command or waiting for input, and
            ' the run then stops before the drawing is touched. If the state query itself throws,
            ' the empty Catch lets the run go on.
            If AcadApp.GetAcadState.IsQuiescent = False Then
                MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ok
            End If
        Catch ex As Exception
        End Try
        Try
            ' Both timers are switched off for the rebuild. Only Timer1 is switched back on near
            ' the end, so Timer2 stays off after this command.
            Timer1.Enabled = False
            Timer2.Enabled = False
        Catch ex As Exception
        End Try
        Try
            ' Returns the view to its starting layout: both second panels collapse and the
            ' muff-callout button gets back its edit caption and icon. DataGridView1 stays hidden
            ' while it is emptied and refilled, so it isn't shown half-built.
            Button6.Text = "ЗАПУСТИТЬ"
            SplitContainer3.Panel2Collapsed = True
            SplitContainer2.Panel2Collapsed = True
            ToolStripButton19.Text = "Редактор выноски МУФТЫ"
            ToolStripButton19.Image = My.Resources.Редактировать.ToBitmap
            DataGridView1.Visible = False
            ' DataGridView4 is emptied only here and not inside the layer loop, so it gathers
            ' leftover entries from all layers of this run.
            DataGridView1.Rows.Clear()
            DataGridView4.Rows.Clear()
            DataGridView1.RowCount = 0
            DataGridView1.Refresh()
            ComboBox3.SelectedIndex = 0
            ' Each filter combo is rebuilt with "!Все" as its only item and selected, so the
            ' filters start unrestricted while the loops below add the real values. ComboBox1 must
            ' be cleared first because its items later drive the per-layer pass.
            ComboBox1.Items.Clear()
            ComboBox1.Items.Add("!Все")
            ComboBox1.Text = "!Все"
            ComboBox2.Items.Clear()
            ComboBox2.Items.Add("!Все")
            ComboBox2.Text = "!Все"
            ComboBox4.Items.Clear()
            ComboBox4.Items.Add("!Все")
            ComboBox4.Text = "!Все"
            ' All four check boxes are set, and ToolStripTextBox9 gets white text on green.
            CheckBox2.Checked = True
            CheckBox3.Checked = True
            CheckBox4.Checked = True
            CheckBox5.Checked = True
            ToolStripTextBox9.BackColor = Color.Green
            ToolStripTextBox9.ForeColor = Color.White
        Catch ex As Exception
        End Try
        Try
            ' These columns size themselves to their content while rows are added. The block after
            ' the layer loop reads the resulting widths and fixes them. Columns 5 and 7 take part
            ' in neither step.
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(11).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(12).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(13).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(14).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(15).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Catch ex As Exception
        End Try
        ' MASSIVPAM is emptied first, so a drawing without the ПРОЕКТ custom property leaves it
        ' empty: when the lookup throws, the Catch skips the assignment.
        MASSIVPAM = ""
        Try
            Dim rr As String = ""
            ' Reads the drawing's custom property ПРОЕКТ into rr by reference.
            Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", rr)
            MASSIVPAM = rr
        Catch ex2 As Exception
        End Try
        Try
            Dim d2 As Object
            ' Any selection set named Brirolio37 left from an earlier run is deleted first,
            ' because SelectionSets.Add raises an error when the name already exists.
            For Each d2 In Activdoc.SelectionSets
                If d2.Name = "Brirolio37" Then
                    d2.Delete()
                    Exit For
                End If
            Next d2
            ' Builds the filter as parallel arrays of group codes and values. Code 0 with "insert"
            ' takes block references only, the two -4 entries open and close an OR, and each code
            ' 2 entry matches a block name.
            Dim d1(6) As Short
            Dim d3(6) As Object
            d1(0) = 0
            d3(0) = "insert"
            d1(1) = -4
            d3(1) = "<OR"
            d1(2) = 2
            ' The comma separates alternatives. "`*U*" uses a backquote to make the first asterisk
            ' literal, so anonymous block names beginning with *U also pass. Dynamic block
            ' references carry such names, which is why EffectiveName is checked again in the loop
            ' below.
            d3(2) = "Кабельная линия,`*U*"
            d1(3) = 2
            d3(3) = "Муфта,`*U*"
            d1(4) = 2
            d3(4) = "ГНБ,`*U*"
            d1(5) = 2
            d3(5) = "Труба,`*U*"
            d1(6) = -4
            d3(6) = "OR>"
            d2 = Activdoc.SelectionSets.Add("Brirolio37")
            ' Mode 5 (acSelectionSetAll) searches the whole drawing with the filter, with no
            ' picking by the user.
            d2.Select(5, , , d1, d3)
            Try
                ' If the name filter finds nothing, the selection is retried with only the
                ' block-reference filter, which takes every block reference. The EffectiveName
                ' test below still keeps only the four kinds. ReDim without Preserve drops the old
                ' filter entries before the single one is set.
                If d2.Count = 0 Then
                    ReDim d1(0)
                    ReDim d3(0)
                    d1(0) = 0
                    d3(0) = "insert"
                    d2.Clear()
                    d2.Select(5, , , d1, d3)
                End If
            Catch ex As Exception
            End Try

            '//////////////////////////////ТАБЛИЦА 1//////////////////////
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' Steps are taken in this pass, once per DataGridView2 row and once per placed or
            ' leftover entry, against a maximum of three per selected object. The bar is forced to
            ' its maximum before the final message.
            ToolStripProgressBar1.Maximum = 3 * (d2.Count)
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            Dim dddt As Object
            For Each dddt In d2
                ' Only block references are examined. EffectiveName is compared rather than Name,
                ' so dynamic blocks whose Name is anonymous are still recognised.
                If dddt.ObjectName = "AcDbBlockReference" Then
                    If dddt.EffectiveName = "Кабельная линия" Or dddt.EffectiveName = "Муфта" Or dddt.EffectiveName = "ГНБ" Or dddt.EffectiveName = "Труба" Then
                        ToolStripProgressBar1.PerformStep()

                        Try
                            ' Layers whose name contains "#" are never listed, so no table rows
                            ' are built for them. Each other layer is listed once, and these names
                            ' are what the per-layer pass below iterates over.
                            If dddt.layer.ToString.Contains("#") = False Then
                                If ComboBox1.Items.Contains(dddt.layer) = False Then
                                    ComboBox1.Items.Add(dddt.layer)
                                End If
                            Else
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next dddt
        Catch ex As Exception
        End Try
        Try
            ' The upper bound is taken once before the loop. This is valid because nothing adds to
            ' ComboBox1 inside it.
            Dim i As Integer = ComboBox1.Items.Count - 1
            For y As Integer = 0 To i
                ' "!Все" is a filter choice, not a layer, so it is skipped.
                If ComboBox1.Items(y) <> "!Все" Then
                    Try
                        ' DataGridView2 is cleared before MASSIV for each layer, so the rows read
                        ' below belong to this layer only.
                        DataGridView2.Rows.Clear()
                        ' DDD is a 10001 by 21 Object array, handed to MASSIV with chk at 0, and
                        ' afterwards rows 0 to chk-1 are read. Columns 1 and 2 serve as X and Y in
                        ' the distance tests. Columns 0 and 3 to 11 are copied into grid cells.
                        ' Column 20 is a flag: "1" means the entry is not yet placed under a
                        ' segment, and placing it sets "0".
                        Dim DDD(10000, 20)
                        Dim chk As Integer = 0
                        MASSIV(ComboBox1.Items(y), DDD, chk)
                        ' iii13 carries column 3 of the latest DataGridView2 row into the point
                        ' rows added under it. If splitting that row's text fails before iii13 is
                        ' set, it keeps the value from the previous row of this layer, or stays
                        ' empty.
                        Dim iii13 As String = ""
                        For i3 As Integer = 0 To DataGridView2.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            ' Each DataGridView2 row becomes the new last row of DataGridView1.
                            ' Every cell access below uses RowCount - 1, so all of them write to
                            ' this row until a point row is appended after it.
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = DataGridView2.Item(0, i3).Value
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                            Try
                                Dim lli As String = DataGridView2.Item(2, i3).Value
                                Dim lls As String = lli
                                ' lla holds each digit run of column 2's text, in order, and only
                                ' the first is used. The text before that run goes to column 2,
                                ' and the rest, starting at the run, goes to column 3. Example:
                                ' "ААБл 3x185" gives "ААБл " and "3x185". Text with no digits
                                ' leaves lla empty, lla(0) throws, and both cells stay empty.
                                Dim lla = (From M As Match In Regex.Matches(lls, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                                DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = lli.Substring(0, lli.IndexOf(lla(0)))
                                ' When the text starts with digits the prefix is empty, and column
                                ' 3 gets the whole text, which equals the suffix anyway.
                                If DataGridView1.Item(2, DataGridView1.RowCount - 1).Value <> "" Then
                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = lli.Substring(lli.IndexOf(lla(0)))
                                Else
                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = lli
                                End If
                                iii13 = DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                ' Each "На трассе: " tooltip stores the value as read from the
                                ' drawing alongside the cell.
                                DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                            Catch ex As Exception

                            End Try
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = DataGridView2.Item(4, i3).Value
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                            ' Columns 5 and 7 get no value here, only the "Соответствует!!!"
                            ' tooltip.
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                            DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"

                            ' Column 6 holds the row's type, which picks the colouring, the
                            ' per-type column handling and whether points are matched.
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = DataGridView2.Item(6, i3).Value


                            ' Row colours follow the type: closed crossing is blue with white
                            ' text, muff is red with white text, and cable line is light pink.
                            ' Point rows added later are light cyan. The tests are separate Ifs,
                            ' so a type matching none keeps the default style.
                            If DataGridView2.Item(6, i3).Value = "Закрытый переход" Then
                                For Each c As DataGridViewCell In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                    c.Style.BackColor = Color.Blue
                                    c.Style.ForeColor = Color.White
                                Next
                            End If
                            If DataGridView2.Item(6, i3).Value = "Муфта" Then
                                For Each c As DataGridViewCell In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                    c.Style.BackColor = Color.Red
                                    c.Style.ForeColor = Color.White
                                Next
                            Else
                            End If
                            If DataGridView2.Item(6, i3).Value = "Кабельная линия" Then
                                For Each c As DataGridViewCell In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                    c.Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next
                            End If
                            ' Columns 8 and 9 are copied as they are. Column 8 may be overwritten
                            ' further down by the "15) Точка" rule.
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = DataGridView2.Item(8, i3).Value
                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = DataGridView2.Item(9, i3).Value
                            DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                            ' A "Z" in column 10 or 11 of DataGridView2 is shown as an empty cell.
                            ' Any other value is copied unchanged.
                            If DataGridView2.Item(10, i3).Value = "Z" Then
                                DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                            Else
                                DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = DataGridView2.Item(10, i3).Value
                            End If

                            DataGridView1.Item(10, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(10, DataGridView1.RowCount - 1).Value

                            If DataGridView2.Item(11, i3).Value = "Z" Then
                                DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                            Else
                                DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = DataGridView2.Item(11, i3).Value
                            End If
                            DataGridView1.Item(11, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(11, DataGridView1.RowCount - 1).Value

                            ' Columns 12 and 13 hold the segment's two ends as "x;y" text. The
                            ' point matching below reads them back from this row.
                            DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = DataGridView2.Item(12, i3).Value
                            DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = DataGridView2.Item(13, i3).Value

                            ' Handling per type. A cable line gets read-only columns 14 and 15 and
                            ' an empty column 23. A closed crossing copies column 14, empties 23
                            ' and locks 15. A muff copies 14, 23 and 15, and the boolean in 15
                            ' picks the with-well or without-well tooltip. Any other type leaves
                            ' 14, 15 and 23 as they were added.
                            If DataGridView2.Item(6, i3).Value = "Кабельная линия" Then
                                DataGridView1.Item(14, DataGridView1.RowCount - 1).ReadOnly = True
                                DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                            End If
                            If DataGridView2.Item(6, i3).Value = "Закрытый переход" Then
                                DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = DataGridView2.Item(14, i3).Value

                                DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""

                                DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                            End If
                            If DataGridView2.Item(6, i3).Value = "Муфта" Then
                                DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = DataGridView2.Item(14, i3).Value
                                DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = DataGridView2.Item(23, i3).Value
                                DataGridView1.Item(15, DataGridView1.RowCount - 1).Value = DataGridView2.Item(15, i3).Value
                                If DataGridView1.Item(15, DataGridView1.RowCount - 1).Value = True Then
                                    DataGridView1.Item(15, DataGridView1.RowCount - 1).ToolTipText = "На трассе: C колодцем"
                                Else
                                    DataGridView1.Item(15, DataGridView1.RowCount - 1).ToolTipText = "На трассе: Без колодца"
                                End If
                            End If

                            DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value

                            DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = DataGridView2.Item(17, i3).Value
                            ' A column 17 value containing "15) Точка" sets column 8 to "0",
                            ' replacing the value copied from DataGridView2 above.
                            If DataGridView1.Item(17, DataGridView1.RowCount - 1).Value.ToString.Contains("15) Точка") Then
                                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "0"
                            End If

                            DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = DataGridView2.Item(18, i3).Value
                            DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value
                            ' Columns 24 and 25 are copied together with their tooltips. Column 24
                            ' also feeds ComboBox4 below.
                            DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = DataGridView2.Item(24, i3).Value
                            DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(25, DataGridView1.RowCount - 1).Value = DataGridView2.Item(25, i3).Value
                            DataGridView1.Item(25, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(25, DataGridView1.RowCount - 1).Value
                            Try
                                ' Column 18 holds "^"-separated parts, each with "*"-separated
                                ' fields. The first field of each part is added once to ComboBox2.
                                ' Example: "A*1^B*2" adds "A" and "B". An empty or missing cell
                                ' adds nothing, and errors are caught, so the row is kept either
                                ' way.
                                If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                    Dim cvcx As String() = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split("^")
                                    For cvc2 As Integer = 0 To cvcx.Length - 1
                                        Dim cvv As String() = cvcx(cvc2).Split("*")
                                        If ComboBox2.Items.Contains(cvv(0)) = False Then
                                            ComboBox2.Items.Add(cvv(0))
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                ' Column 24's value is added to ComboBox4 once, which gives that
                                ' filter its distinct values. An empty string is added too, once.
                                If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                    ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)

                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                ' Columns 12 and 13 are split into the two ends' x and y, and
                                ' column 17 into kind and tolerance at "^". The arithmetic below
                                ' converts these strings to numbers implicitly, so they must parse
                                ' in the current culture. A value that won't convert throws, the
                                ' Catch ends point matching for this row, and the row itself stays
                                ' in the table.
                                Dim msiv1() As String = DataGridView1.Item(12, DataGridView1.RowCount - 1).Value.ToString.Split(";")
                                Dim msiv2() As String = DataGridView1.Item(13, DataGridView1.RowCount - 1).Value.ToString.Split(";")
                                Dim msiv3() As String = DataGridView1.Item(17, DataGridView1.RowCount - 1).Value.ToString.Split("^")

                                ' Closed crossing rows never collect points. Every other type is
                                ' matched against the free DDD entries.
                                If DataGridView2.Item(6, i3).Value <> "Закрытый переход" Then
                                    ' Kinds "1) 1 Линия" and "2) 1 Линия с ВОЛС" use the exact
                                    ' on-segment test. Every other kind uses the
                                    ' distance-from-line test with the tolerance taken from column
                                    ' 17.
                                    If msiv3(0) = "1) 1 Линия" Or msiv3(0) = "2) 1 Линия с ВОЛС" Then
                                        Dim dd1 As Double
                                        ' dd1 is the segment's length between its two ends.
                                        dd1 = Math.Sqrt((msiv1(0) - msiv2(0)) * (msiv1(0) - msiv2(0)) + (msiv1(1) - msiv2(1)) * (msiv1(1) - msiv2(1)))
                                        ' Entries are tested in DDD order, and an accepted entry
                                        ' is flagged "0" at once. Each entry is therefore placed
                                        ' under at most one segment: the first row of the layer
                                        ' that accepts it.
                                        For ii As Integer = 0 To chk - 1
                                            If DDD(ii, 20) = "1" Then
                                                Dim dd2 As Double
                                                Dim dd3 As Double

                                                ' dd2 is the entry's distance to the second end, and
                                                ' dd3 its distance to the first end.
                                                dd2 = Math.Sqrt((DDD(ii, 1) - msiv2(0)) * (DDD(ii, 1) - msiv2(0)) + (DDD(ii, 2) - msiv2(1)) * (DDD(ii, 2) - msiv2(1)))
                                                dd3 = Math.Sqrt((msiv1(0) - DDD(ii, 1)) * (msiv1(0) - DDD(ii, 1)) + (msiv1(1) - DDD(ii, 2)) * (msiv1(1) - DDD(ii, 2)))

                                                ' The entry lies on the segment when its distances
                                                ' to the two ends add up to the segment's length,
                                                ' with both sides formatted to 3 decimals and
                                                ' compared as text. Example: ends (0;0) and (10;0)
                                                ' with point (4;0) gives 6 + 4 = 10, accepted. Point
                                                ' (4;0.1) gives 6.0008 + 4.0012 = 10.002, not
                                                ' 10.000, rejected. A zero-length segment accepts
                                                ' only an entry at that same spot.
                                                If Format(dd2 + dd3, "0.000") = Format(dd1, "0.000") Then

                                                    ToolStripProgressBar1.PerformStep()
                                                    ' The new point row copies its values from DDD.
                                                    ' Column 2 is emptied and column 3 repeats the
                                                    ' segment's iii13, and both are locked, so these
                                                    ' cells can't be edited in a point row.
                                                    DataGridView1.Rows.Add()
                                                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = DDD(ii, 0)
                                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = ""
                                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = iii13
                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                                    ' White text on the light cyan fill set below keeps
                                                    ' the repeated column 3 value faint.
                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                                                    DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = DDD(ii, 7)
                                                    DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                    DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                    DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = DDD(ii, 3)
                                                    DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = DDD(ii, 5)
                                                    DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = DDD(ii, 6)
                                                    DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                                    DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                                    DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                                    DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                                    ' The point row's column 12 comes from DDD column 8.
                                                    ' The reordering below reads it as that row's "x;y"
                                                    ' position when later points of the same segment are
                                                    ' placed.
                                                    DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = DDD(ii, 8)
                                                    DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = DDD(ii, 9)

                                                    DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = DDD(ii, 4)
                                                    DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = DDD(ii, 11)
                                                    DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                                    Dim ddg As String = ""
                                                    Dim ddh As String = ""
                                                    ' DDD column 10 is split at its first "#": the part
                                                    ' before it goes to column 24 and the part after it
                                                    ' to column 18. Example: "K1#A*1^B*2" gives "K1" and
                                                    ' "A*1^B*2". Without "#", IndexOf returns -1,
                                                    ' Remove(0, 0) keeps the whole text for column 18,
                                                    ' and column 24 gets an empty string.
                                                    ddg = DDD(ii, 10)
                                                    ddg = ddg.Remove(0, ddg.IndexOf("#") + 1)


                                                    If DDD(ii, 10).Contains("#") = True Then
                                                        ddh = DDD(ii, 10).Substring(0, DDD(ii, 10).IndexOf("#"))
                                                    Else
                                                        ddh = ""
                                                    End If
                                                    DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = ddg
                                                    DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = ddh
                                                    DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value
                                                    ' Column 19 is emptied, and the two filter lists are
                                                    ' updated from this row the same way as for segment
                                                    ' rows.
                                                    DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = ""
                                                    Try
                                                        If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                                            Dim cvcx As String() = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split("^")
                                                            For cvc2 As Integer = 0 To cvcx.Length - 1
                                                                Dim cvv As String() = cvcx(cvc2).Split("*")
                                                                If ComboBox2.Items.Contains(cvv(0)) = False Then
                                                                    ComboBox2.Items.Add(cvv(0))
                                                                End If
                                                            Next

                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                                            ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)

                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    ' Light cyan marks rows built from DDD entries, both
                                                    ' here and in DataGridView4.
                                                    For Each c As DataGridViewCell In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                                        c.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                    Next
                                                    ' Marking the entry "0" keeps later segment rows of
                                                    ' this layer from claiming it, and keeps it out of
                                                    ' DataGridView4.
                                                    DDD(ii, 20) = "0"
                                                    DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                                    DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                                    Try
                                                        ' Makes the new point row current at column 3. The
                                                        ' reorder step below moves whichever row is
                                                        ' selected, so it must be this one.
                                                        DataGridView1.CurrentCell = DataGridView1(3, DataGridView1.RowCount - 1)
                                                        ' Insertion step: walks back from the row above the
                                                        ' new one until it reaches a cable line, closed
                                                        ' crossing or muff row, which ends the run of points
                                                        ' for this segment. Whenever the new point is nearer
                                                        ' the first end than the row compared (dd3 < dd6),
                                                        ' the new row moves up one place and stays selected,
                                                        ' so the next comparison is again with the row just
                                                        ' above it. Example: points at distances 2 and 7
                                                        ' plus a new one at 5 end up ordered 2, 5, 7.
                                                        For i5 As Integer = DataGridView1.RowCount - 2 To 0 Step -1
                                                            If DataGridView1.Item(6, i5).Value = "Кабельная линия" Or DataGridView1.Item(6, i5).Value = "Закрытый переход" Or DataGridView1.Item(6, i5).Value = "Муфта" Then
                                                                Exit For
                                                            Else
                                                                Dim msiv4(2) As Double
                                                                Dim msiv10() As String = DataGridView1.Item(12, i5).Value.ToString.Split(";")
                                                                ' Column 12 of the earlier point row is read as its
                                                                ' position. Assigning the strings to Double converts
                                                                ' them in the current culture.
                                                                msiv4(0) = msiv10(0)
                                                                msiv4(1) = msiv10(1)

                                                                Dim dd6 As Double

                                                                ' dd6 is that earlier row's distance from the
                                                                ' segment's first end, the same reference point used
                                                                ' for dd3.
                                                                dd6 = Math.Sqrt((msiv1(0) - msiv4(0)) * (msiv1(0) - msiv4(0)) + (msiv1(1) - msiv4(1)) * (msiv1(1) - msiv4(1)))
                                                                If dd3 < dd6 Then
                                                                    With DataGridView1
                                                                        Try
                                                                            Dim iRows As Integer = .Rows.Count
                                                                            ' The row to move is found from the selection rather
                                                                            ' than from an index, which is why the new row was
                                                                            ' made current first.
                                                                            Dim iSelected As Integer = .SelectedCells(0).OwningRow.Index
                                                                            Dim iMoveBy As Integer = 1
                                                                            Dim iCol As Integer
                                                                            If iSelected = 0 Then Exit Sub

                                                                            iCol = .SelectedCells(0).OwningColumn.Index
                                                                            Dim row As DataGridViewRow = .Rows.Item(iSelected)
                                                                            ' при перетаскивании одной строки
                                                                            .Rows.Remove(row)
                                                                            ' Removing the row and inserting it one index lower
                                                                            ' shifts it up by one. The selection is then put
                                                                            ' back on the moved row, so the next turn of the
                                                                            ' loop moves the same row again.
                                                                            .Rows.Insert(iSelected - iMoveBy, row)

                                                                            ' при перетаскивании гридвью и, если выделен столбец(ы), а не ячейка(и)
                                                                            .ClearSelection()
                                                                            .Rows(iSelected - iMoveBy).Cells(iCol).Selected = True
                                                                            .CurrentCell = .Rows(iSelected - iMoveBy).Cells(iCol)
                                                                        Catch
                                                                        End Try
                                                                    End With
                                                                End If
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try

                                                End If
                                            End If
                                        Next

                                    Else
                                        Dim dd1 As Double
                                        ' Same segment length as in the exact branch. Here the
                                        ' entry is accepted by its distance from the segment's
                                        ' line instead of by an exact fit.
                                        dd1 = Math.Sqrt((msiv1(0) - msiv2(0)) * (msiv1(0) - msiv2(0)) + (msiv1(1) - msiv2(1)) * (msiv1(1) - msiv2(1)))
                                        For ii As Integer = 0 To chk - 1
                                            If DDD(ii, 20) = "1" Then
                                                Dim dd2 As Double
                                                Dim dd3 As Double

                                                dd2 = Math.Sqrt((DDD(ii, 1) - msiv2(0)) * (DDD(ii, 1) - msiv2(0)) + (DDD(ii, 2) - msiv2(1)) * (DDD(ii, 2) - msiv2(1)))
                                                dd3 = Math.Sqrt((msiv1(0) - DDD(ii, 1)) * (msiv1(0) - DDD(ii, 1)) + (msiv1(1) - DDD(ii, 2)) * (msiv1(1) - DDD(ii, 2)))
                                                ' dd4 is half the perimeter of the triangle formed
                                                ' by the two ends and the entry.
                                                Dim dd4 As Double = (dd1 + dd2 + dd3) / 2
                                                ' dd5 is twice the Heron area divided by the base
                                                ' dd1, which is the triangle's height: the entry's
                                                ' distance from the line through the ends.
                                                ' Math.Max(0, …) stops rounding from producing a
                                                ' slightly negative product and a NaN root. Example:
                                                ' ends (0;0) and (10;0) with point (5;0.3) give dd1
                                                ' = 10, dd2 = dd3 ≈ 5.009, dd4 ≈ 10.009, area 1.5,
                                                ' so dd5 = 2 × 1.5 / 10 = 0.3. If column 17 has no
                                                ' "^", msiv3(1) throws and matching for this row
                                                ' ends.
                                                Dim dd5 As Double = 2 * (Math.Sqrt(Math.Max(0, dd4 * (dd4 - dd1) * (dd4 - dd2) * (dd4 - dd3)))) / dd1
                                                ' The point is accepted when its distance, less
                                                ' 0.001, is within the value after "^" in column 17,
                                                ' and it is nearer to each end than the ends are to
                                                ' each other. That second test keeps the point
                                                ' within the segment's span. The two sides of the
                                                ' first test are rounded to 3 decimals and compared as numbers. With
                                                ' the example above and a value of 0.5, the point is
                                                ' accepted.
                                                If CDbl(Format(dd5 - 0.001, "0.000")) <= CDbl(Format(CDbl(msiv3(1)), "0.000")) And dd1 > dd2 And dd1 > dd3 Then

                                                    ' The accepted entry becomes a point row exactly as
                                                    ' in the exact-fit branch, with the same columns,
                                                    ' locks, colours, filter updates and reordering.
                                                    ToolStripProgressBar1.PerformStep()
                                                    DataGridView1.Rows.Add()
                                                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = DDD(ii, 0)
                                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = ""
                                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = iii13
                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                                                    DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = DDD(ii, 7)
                                                    DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                    DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                                                    DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = DDD(ii, 3)
                                                    DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = DDD(ii, 5)
                                                    DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = DDD(ii, 6)
                                                    DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = ""
                                                    DataGridView1.Item(10, DataGridView1.RowCount - 1).ReadOnly = True
                                                    DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = ""
                                                    DataGridView1.Item(11, DataGridView1.RowCount - 1).ReadOnly = True
                                                    DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = DDD(ii, 8)
                                                    DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = DDD(ii, 9)

                                                    DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = DDD(ii, 4)
                                                    DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(17, DataGridView1.RowCount - 1).Value = DDD(ii, 11)
                                                    DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, DataGridView1.RowCount - 1).Value
                                                    Dim ddg As String = ""
                                                    Dim ddh As String = ""
                                                    ddg = DDD(ii, 10)
                                                    ' As above, the text after the first "#" goes to
                                                    ' column 18. Without "#", the whole text is kept
                                                    ' there.
                                                    ddg = ddg.Remove(0, ddg.IndexOf("#") + 1)


                                                    ' The text before the first "#" goes to column 24,
                                                    ' or an empty string when there is none.
                                                    If DDD(ii, 10).Contains("#") = True Then
                                                        ddh = DDD(ii, 10).Substring(0, DDD(ii, 10).IndexOf("#"))
                                                    Else
                                                        ddh = ""
                                                    End If
                                                    DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = ddg
                                                    DataGridView1.Item(18, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = ddh
                                                    DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = ""
                                                    Try
                                                        If DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(18, DataGridView1.RowCount - 1).Value <> Nothing Then
                                                            Dim cvcx As String() = DataGridView1.Item(18, DataGridView1.RowCount - 1).Value.ToString.Split("^")
                                                            For cvc2 As Integer = 0 To cvcx.Length - 1
                                                                Dim cvv As String() = cvcx(cvc2).Split("*")
                                                                If ComboBox2.Items.Contains(cvv(0)) = False Then
                                                                    ComboBox2.Items.Add(cvv(0))
                                                                End If
                                                            Next

                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        If ComboBox4.Items.Contains(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value) = False Then
                                                            ComboBox4.Items.Add(DataGridView1.Item(24, DataGridView1.RowCount - 1).Value)

                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    For Each c As DataGridViewCell In DataGridView1.Rows(DataGridView1.RowCount - 1).Cells
                                                        c.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                    Next
                                                    ' Flagging the entry "0" here also keeps it from a
                                                    ' later segment row and from the leftover list.
                                                    DDD(ii, 20) = "0"
                                                    DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = ""
                                                    DataGridView1.Item(23, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, DataGridView1.RowCount - 1).Value
                                                    DataGridView1.Item(15, DataGridView1.RowCount - 1).ReadOnly = True
                                                    Try
                                                        DataGridView1.CurrentCell = DataGridView1(3, DataGridView1.RowCount - 1)
                                                        ' Same insertion walk as in the exact-fit branch:
                                                        ' the new row moves up past earlier point rows of
                                                        ' this segment that lie farther from the first end.
                                                        For i5 As Integer = DataGridView1.RowCount - 2 To 0 Step -1
                                                            If DataGridView1.Item(6, i5).Value = "Кабельная линия" Or DataGridView1.Item(6, i5).Value = "Закрытый переход" Or DataGridView1.Item(6, i5).Value = "Муфта" Then
                                                                Exit For
                                                            Else
                                                                Dim msiv4(2) As Double
                                                                Dim msiv10() As String = DataGridView1.Item(12, i5).Value.ToString.Split(";")
                                                                msiv4(0) = msiv10(0)
                                                                msiv4(1) = msiv10(1)

                                                                Dim dd6 As Double

                                                                dd6 = Math.Sqrt((msiv1(0) - msiv4(0)) * (msiv1(0) - msiv4(0)) + (msiv1(1) - msiv4(1)) * (msiv1(1) - msiv4(1)))
                                                                If dd3 < dd6 Then
                                                                    With DataGridView1
                                                                        Try
                                                                            Dim iRows As Integer = .Rows.Count
                                                                            Dim iSelected As Integer = .SelectedCells(0).OwningRow.Index
                                                                            Dim iMoveBy As Integer = 1
                                                                            Dim iCol As Integer
                                                                            If iSelected = 0 Then Exit Sub

                                                                            iCol = .SelectedCells(0).OwningColumn.Index
                                                                            Dim row As DataGridViewRow = .Rows.Item(iSelected)
                                                                            ' при перетаскивании одной строки
                                                                            .Rows.Remove(row)
                                                                            .Rows.Insert(iSelected - iMoveBy, row)

                                                                            ' при перетаскивании гридвью и, если выделен столбец(ы), а не ячейка(и)
                                                                            .ClearSelection()
                                                                            .Rows(iSelected - iMoveBy).Cells(iCol).Selected = True
                                                                            .CurrentCell = .Rows(iSelected - iMoveBy).Cells(iCol)
                                                                        Catch
                                                                        End Try
                                                                    End With
                                                                End If
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try

                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Next i3
                        ' After all rows of the layer, each DDD entry still flagged "1" fit no
                        ' segment and is listed in DataGridView4. Its column 10 is copied whole
                        ' into column 18, not split at "#".
                        Try
                            For ii As Integer = 0 To chk - 1
                                If DDD(ii, 20) = "1" Then
                                    ToolStripProgressBar1.PerformStep()
                                    DataGridView4.Rows.Add()
                                    DataGridView4.Item(0, DataGridView4.RowCount - 1).Value = DDD(ii, 0)

                                    DataGridView4.Item(4, DataGridView4.RowCount - 1).Value = DDD(ii, 7)

                                    DataGridView4.Item(6, DataGridView4.RowCount - 1).Value = DDD(ii, 3)
                                    DataGridView4.Item(8, DataGridView4.RowCount - 1).Value = DDD(ii, 5)
                                    DataGridView4.Item(9, DataGridView4.RowCount - 1).Value = DDD(ii, 6)
                                    DataGridView4.Item(12, DataGridView4.RowCount - 1).Value = DDD(ii, 8)
                                    DataGridView4.Item(13, DataGridView4.RowCount - 1).Value = DDD(ii, 9)

                                    DataGridView4.Item(14, DataGridView4.RowCount - 1).Value = DDD(ii, 4)
                                    DataGridView4.Item(17, DataGridView4.RowCount - 1).Value = DDD(ii, 11)
                                    ' Unlike in DataGridView1, the "#" prefix stays in column 18
                                    ' here, and no tooltips, locks or filter entries are set.
                                    DataGridView4.Item(18, DataGridView4.RowCount - 1).Value = DDD(ii, 10)

                                    For Each c As DataGridViewCell In DataGridView4.Rows(DataGridView4.RowCount - 1).Cells
                                        c.Style.BackColor = Color.FromArgb(192, 255, 255)
                                    Next
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try

                End If
            Next y
        Catch ex As Exception
        End Try
        Try
            Dim ddr5 As Integer = 0
            ' Each content-sized column gets a fixed width equal to what AllCells produced. The
            ' width is read before AutoSizeMode changes and written back afterwards, so the column
            ' keeps that width and no longer resizes as cells change.
            ddr5 = DataGridView1.Columns(2).Width

            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(2).Width = ddr5
            ddr5 = DataGridView1.Columns(3).Width

            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(3).Width = ddr5

            ddr5 = DataGridView1.Columns(4).Width

            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(4).Width = ddr5

            ddr5 = DataGridView1.Columns(6).Width

            DataGridView1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(6).Width = ddr5

            ddr5 = DataGridView1.Columns(8).Width

            DataGridView1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(8).Width = ddr5

            ddr5 = DataGridView1.Columns(9).Width

            DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(9).Width = ddr5

            ddr5 = DataGridView1.Columns(10).Width

            DataGridView1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(10).Width = ddr5

            ddr5 = DataGridView1.Columns(11).Width

            DataGridView1.Columns(11).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(11).Width = ddr5

            ddr5 = DataGridView1.Columns(12).Width

            DataGridView1.Columns(12).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(12).Width = ddr5

            ddr5 = DataGridView1.Columns(13).Width

            DataGridView1.Columns(13).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(13).Width = ddr5

            ddr5 = DataGridView1.Columns(14).Width

            DataGridView1.Columns(14).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(14).Width = ddr5


            ddr5 = DataGridView1.Columns(15).Width

            DataGridView1.Columns(15).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(15).Width = ddr5
        Catch ex As Exception
        End Try
        ' Both grids are shown again, and only Timer1 is restarted.
        DataGridView1.Visible = True
        DataGridView4.Visible = True
        Timer1.Enabled = True
        ' Making the first row's column 3 current scrolls the grid to the top, and setting
        ' CurrentCell to Nothing then leaves no current cell. An empty grid skips both steps.
        If DataGridView1.RowCount <> 0 Then
            DataGridView1.CurrentCell = DataGridView1(3, 0)
            DataGridView1.CurrentCell = Nothing
        End If
        ' The bar is filled to its maximum whatever number of steps was taken, because that number
        ' depends on the drawing's contents.
        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
        MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        ' The form caption names the drawing that was just read.
        Me.Text = "Редактор трассы для файла: " + Activdoc.Name

ok:
        ' Label ok is the common exit for the early jumps and the normal end: it hides and resets
        ' the progress bar and lowers koff.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        koff = 0
    End Sub

End Class

' Three handlers on the cable-route editor act on the rows of DataGridView1 that are ticked in
' column 1 and visible. The first totals installed and planned route lengths, pipe lengths, closed
' crossings and couplings, and reports them in a message box; it can be limited to the ComboBox2
' selection through the per-row list in column 18. The second blanks the installed length in
' column 9 of those rows and shows a short toast. The third finds the drawing block of row stroka
' by its handle and zooms the CAD view around it. It then hides the editor, asks for the first
' ground point and passes the point and the row indices to the Отметка form.
Partial Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 6 holds the row kind, column 8 the plan length, column 9 the installed length, and
    ''' column 18 the filter list. A row counts only if column 1 is True and the row is visible, so
    ''' rows hidden in the grid are excluded. Cable lines, closed crossings and couplings feed the
    ''' route totals, and any other kind is treated as pipe.
    ''' </summary>
    Private Sub ToolStripButton14_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton14.Click
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' All accumulators start at 0. oshsum is the installed route length, falling back to
            ' the plan length when column 9 is empty, and pervsum is the plan length alone.
            ' sumtruby and sumzamkab are pipe and closed-crossing lengths, while summufta and
            ' quantzamkab are counts.
            Dim oshsum, pervsum, sumtruby, sumzamkab, summufta As Double
            Dim quantzamkab As Double
            ' Set to 1 when a length cannot be converted inside a local Try; the totals are still
            ' shown, after a single warning.
            Dim flagerr As Integer = 0
            ' "!Все" means no filter, so every counted row contributes its own column values.
            If ComboBox2.Text = "!Все" Then
                For q = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, q).Value = True And DataGridView1.Rows(q).Visible = True Then
                        If DataGridView1.Item(6, q).Value = "Кабельная линия" Or DataGridView1.Item(6, q).Value = "Закрытый переход" Or DataGridView1.Item(6, q).Value = "Муфта" Then
                            ' The dot is replaced by a comma before the implicit String-to-Double
                            ' conversion, which follows the current culture. So "12.5" becomes
                            ' "12,5" and reads as 12.5 where the comma is the decimal separator. A
                            ' non-number here has no local Try, so it ends the report through the
                            ' outer handler, which shows the exception text.
                            If DataGridView1.Item(8, q).Value <> "" And DataGridView1.Item(8, q).Value <> Nothing Then pervsum = pervsum + DataGridView1.Item(8, q).Value.ToString.Replace(".", ",")
                            If DataGridView1.Item(9, q).Value <> "" And DataGridView1.Item(9, q).Value <> Nothing Then
                                Try
                                    ' Installed length takes priority over plan length. For
                                    ' example, column 9 "10.5" with column 8 "12" adds 10.5, while
                                    ' an empty column 9 falls to the Else and adds 12.
                                    oshsum = oshsum + DataGridView1.Item(9, q).Value.ToString.Replace(".", ",")
                                Catch e55 As Exception
                                    flagerr = 1
                                End Try
                            Else
                                If DataGridView1.Item(8, q).Value <> "" And DataGridView1.Item(8, q).Value <> Nothing Then oshsum = oshsum + DataGridView1.Item(8, q).Value.ToString.Replace(".", ",")
                            End If
                            ' A closed crossing adds its length again into sumzamkab with the same
                            ' priority, so it appears in both the route total and the crossing
                            ' total. It also counts once in quantzamkab.
                            If DataGridView1.Item(6, q).Value = "Закрытый переход" Then
                                If DataGridView1.Item(9, q).Value <> "" And DataGridView1.Item(9, q).Value <> Nothing Then
                                    Try
                                        sumzamkab = sumzamkab + DataGridView1.Item(9, q).Value.ToString.Replace(".", ",")
                                    Catch ept As Exception
                                        flagerr = 1
                                    End Try
                                Else
                                    If DataGridView1.Item(8, q).Value <> "" And DataGridView1.Item(8, q).Value <> Nothing Then sumzamkab = sumzamkab + DataGridView1.Item(8, q).Value.ToString.Replace(".", ",")
                                End If
                                quantzamkab = quantzamkab + 1
                            End If
                            ' Couplings are counted one per row, whatever their length.
                            If DataGridView1.Item(6, q).Value = "Муфта" Then summufta = summufta + 1
                        Else
                            ' Pipe rows add their installed length, or their plan length, only to
                            ' sumtruby and never to the route totals.
                            If DataGridView1.Item(9, q).Value <> "" And DataGridView1.Item(9, q).Value <> Nothing Then
                                Try
                                    sumtruby = sumtruby + DataGridView1.Item(9, q).Value.ToString.Replace(".", ",")
                                Catch r As Exception
                                    flagerr = 1
                                End Try
                            Else
                                If DataGridView1.Item(8, q).Value <> "" And DataGridView1.Item(8, q).Value <> Nothing Then sumtruby = sumtruby + DataGridView1.Item(8, q).Value.ToString.Replace(".", ",")
                            End If
                        End If
                    End If
                Next
            Else
                ' In filtered mode ComboBox2.Text is looked up in column 18, a "^"-separated list
                ' of "name*length*flag" entries. Only the first entry whose name matches is used,
                ' because of the Exit For.
                For q = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, q).Value = True And DataGridView1.Rows(q).Visible = True Then
                        If DataGridView1.Item(6, q).Value = "Кабельная линия" Or DataGridView1.Item(6, q).Value = "Закрытый переход" Or DataGridView1.Item(6, q).Value = "Муфта" Then
                            ' The plan length is added for every counted cable-type row, even when
                            ' no column 18 entry matches the filter.
                            If DataGridView1.Item(8, q).Value <> "" And DataGridView1.Item(8, q).Value <> Nothing Then pervsum = pervsum + DataGridView1.Item(8, q).Value.ToString.Replace(".", ",")
                            ' A Nothing in column 18 throws on ToString and ends the whole report
                            ' through the outer handler.
                            Dim aas() As String = DataGridView1.Item(18, q).Value.ToString.Split("^")
                            For w2 = 0 To aas.Length - 1
                                ' A matching entry must contain "*", since ass(1) is read
                                ' unconditionally. For example, "B*" splits to {"B", ""}.
                                Dim ass() As String = aas(w2).Split("*")
                                If ass(0) = ComboBox2.Text Then
                                    ' An empty length part means the row's own columns apply, with
                                    ' installed length before plan length, as in the unfiltered
                                    ' branch.
                                    If ass(1) = "" Then
                                        If DataGridView1.Item(9, q).Value <> "" And DataGridView1.Item(9, q).Value <> Nothing Then
                                            Try
                                                oshsum = oshsum + DataGridView1.Item(9, q).Value.ToString.Replace(".", ",")
                                                If DataGridView1.Item(6, q).Value = "Закрытый переход" Then
                                                    sumzamkab = sumzamkab + DataGridView1.Item(9, q).Value.ToString.Replace(".", ",")
                                                End If
                                            Catch ept As Exception
                                                flagerr = 1
                                            End Try
                                        Else
                                            If DataGridView1.Item(8, q).Value <> "" And DataGridView1.Item(8, q).Value <> Nothing Then
                                                oshsum = oshsum + DataGridView1.Item(8, q).Value.ToString.Replace(".", ",")
                                                If DataGridView1.Item(6, q).Value = "Закрытый переход" Then
                                                    sumzamkab = sumzamkab + DataGridView1.Item(8, q).Value.ToString.Replace(".", ",")
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' A non-empty length part overrides both columns. For
                                        ' example, entry "A*12.5" with ComboBox2 set to "A" adds
                                        ' 12.5 whatever columns 8 and 9 hold. This conversion has
                                        ' no local Try.
                                        oshsum = oshsum + ass(1).Replace(".", ",")
                                        If DataGridView1.Item(6, q).Value = "Закрытый переход" Then
                                            sumzamkab = sumzamkab + ass(1).Replace(".", ",")
                                        End If
                                    End If
                                    ' With a real selection (index above 0), a coupling is counted
                                    ' from the entry's third part. Such a part, if present and not
                                    ' "Нет", adds one on any cable-type row.
                                    If ComboBox2.SelectedIndex > 0 Then
                                        If ass.Length = 3 Then If ass(2) <> "Нет" Then summufta = summufta + 1
                                    End If
                                    Exit For
                                End If
                            Next
                            ' With index 0 or no selection, couplings are counted by row kind
                            ' instead.
                            If ComboBox2.SelectedIndex <= 0 Then
                                If DataGridView1.Item(6, q).Value = "Муфта" Then summufta = summufta + 1
                            End If
                            ' Closed crossings are counted whether or not an entry matched the
                            ' filter.
                            If DataGridView1.Item(6, q).Value = "Закрытый переход" Then quantzamkab = quantzamkab + 1
                        Else
                            ' Pipe rows contribute in filtered mode only when an entry matches.
                            Dim aas() As String = DataGridView1.Item(18, q).Value.ToString.Split("^")
                            For w2 = 0 To aas.Length - 1
                                Dim ass() As String = aas(w2).Split("*")
                                If ass(0) = ComboBox2.Text Then
                                    If ass(1) = "" Then
                                        If DataGridView1.Item(9, q).Value <> "" And DataGridView1.Item(9, q).Value <> Nothing Then
                                            Try
                                                sumtruby = sumtruby + DataGridView1.Item(9, q).Value.ToString.Replace(".", ",")
                                            Catch ept As Exception
                                                flagerr = 1
                                            End Try
                                        Else
                                            If DataGridView1.Item(8, q).Value <> "" And DataGridView1.Item(8, q).Value <> Nothing Then sumtruby = sumtruby + DataGridView1.Item(8, q).Value.ToString.Replace(".", ",")
                                        End If
                                    Else
                                        sumtruby = sumtruby + ass(1).Replace(".", ",")
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next
            End If
            ' One warning covers every value that failed to convert; those values add nothing to
            ' the totals.
            If flagerr = 1 Then MsgBox("В одной из ячеек с установленной длиной НЕ число!!!", vbSystemModal + vbCritical, "Ошибка")
            ' When CheckBox5 is off, the pipe line shows a marker text instead of the figure,
            ' although sumtruby is still computed.
            If CheckBox5.Checked = True Then
                MsgBox("Общая длина трассы (уст.), м - " & Format(oshsum, "0.0") & Chr(13) & "Длина трассы по плану, м - " & Format(pervsum, "0.0") & Chr(13) & "В том числе:" & Chr(13) & "Длина труб, м - " & Format(sumtruby, "0.0") & Chr(13) & "Длина закрытых переходов, м - " & Format(sumzamkab, "0.0") & Chr(13) & "Количество закрытых переходов, шт. - " & quantzamkab & Chr(13) & "Количество кабельных муфт, шт. - " & summufta, vbInformation + vbSystemModal, "Сообщение")
            Else
                MsgBox("Общая длина трассы (уст.), м - " & Format(oshsum, "0.0") & Chr(13) & "Длина трассы по плану, м - " & Format(pervsum, "0.0") & Chr(13) & "В том числе:" & Chr(13) & "Длина труб, м - (фильтр ВЫКЛ)" & Chr(13) & "Длина закрытых переходов, м - " & Format(sumzamkab, "0.0") & Chr(13) & "Количество закрытых переходов, шт. - " & quantzamkab & Chr(13) & "Количество кабельных муфт, шт. - " & summufta, vbInformation + vbSystemModal, "Сообщение")
            End If
        Catch t As Exception
            MsgBox(t.Message, vbSystemModal + vbCritical, "Ошибка")
        End Try
    End Sub
    ''' <summary>
    ''' Blanking column 9 makes later totals fall back to the plan lengths in column 8 for these
    ''' rows. Any error is silently ignored.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem14.Click
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            For q = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Item(1, q).Value = True And DataGridView1.Rows(q).Visible = True Then
                    DataGridView1.Item(9, q).Value = ""
                End If
            Next
            Try
                ' rng.Next(2000, 2000) always returns 2000, because Random.Next returns minValue
                ' when both bounds are equal; the height is likewise always 100. Failures while
                ' showing the toast are ignored.
                Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Установленные длины удалены!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch r As Exception
            End Try
        Catch f As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works only on the current row stroka, which must be ticked and of a cable kind.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem6.Click
        Отметка.Mykoff = 6
        Dim insPnt As Object
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' Activation fails once the drawing has been closed. The message then names the file
            ' by stripping the title prefix from the form caption.
            Activdoc.Activate()
        Catch ea As Exception
            MsgBox("Файл: " & Me.Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", vbSystemModal + vbCritical, "Ошибка")
            Exit Sub
        End Try
        Try
            ' A pipe-block row is rejected, and so is an unticked current row.
            If DataGridView1.Item(1, stroka).Value = True Then
                If DataGridView1.Item(6, stroka).Value <> "Кабельная линия" And DataGridView1.Item(6, stroka).Value <> "Закрытый переход" And DataGridView1.Item(6, stroka).Value <> "Муфта" Then
                    MsgBox("У трубного блока Z не определяют!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End If
            Else
                MsgBox("Только для активной ячейки!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End If
        Catch eg As Exception
        End Try
        Try
            Dim p2, p3, c As Object
            Dim col(2) As Double
            Dim col2(2) As Double
            ' Column 0 holds the block handle. If HandleToObject or the later property reads fail,
            ' for example because the block was erased, "block not found" is shown and nothing
            ' else happens.
            p2 = Activdoc.HandleToObject(DataGridView1.Item(0, stroka).Value)
            p3 = p2.GetAttributes()
            c = p2.GetDynamicBlockProperties()
            ' The insertion point's X and Y go into Отметка.T0, with Z forced to 0.
            insPnt = p2.Insertionpoint 'вставка блока
            Отметка.T0(0) = insPnt(0)
            Отметка.T0(1) = insPnt(1)
            Отметка.T0(2) = 0 'точки установки на земле

            ' The zoom window is a 60-unit square centred on the insertion point. For example, an
            ' insertion point at (100,200) gives corners (70,170) and (130,230).
            col2(0) = insPnt(0) - 30
            col2(1) = insPnt(1) - 30
            col(0) = col2(0) + 60
            col(1) = col2(1) + 60
            Activdoc.Application.ZoomWindow(col2, col)
        Catch ff As Exception
            MsgBox("Блок не найден в чертеже!!!", vbSystemModal + vbCritical, "Ошибка")
            Exit Sub
        End Try
        ' The editor is hidden so the user can pick in the CAD window. After the pick, Отметка
        ' opens at the cursor, set up for typing the Z of the first point, and receives stroka and
        ' stroka1.
        Me.Hide()
        Try
            Try ' (получаем точку на плане)
                Try 'на будущее, если нужно
                    ' The CAD process is chosen by Кабель_основная.progIDstr. If no such process
                    ' runs, or the ID matches neither name, the exception is swallowed and the
                    ' pick goes ahead without bringing the window to the front.
                    Dim kz As New Process()
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        kz = Process.GetProcessesByName("acad")(0)
                    End If
                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                        kz = Process.GetProcessesByName("nano")(0)
                    End If
                    SetForegroundWindow(kz.MainWindowHandle)
                Catch esa As Exception
                End Try
                Отметка.T1 = Activdoc.Utility.GetPoint(, "Укажите 1-ую точку земли")
                Отметка.Show()
                Отметка.Location = New Drawing.Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
                Отметка.kof = 1
                Отметка.Text = "Отметка земли (заполни Z - 1ой точки)"
                Отметка.TextBox1.Visible = True
                Отметка.Activate()
                Отметка.TextBox1.Select()
                Отметка.Label1.Visible = True
                Отметка.Height = 95
                Отметка.Button1.Height = 42
                Отметка.stroka11 = stroka
                Отметка.stroka22 = stroka1
            Catch em As Exception
                ' If GetPoint throws, for example because the pick is cancelled, the editor
                ' reappears and Отметка is not shown.
                Me.Show()
            End Try
        Catch eo As Exception
        End Try
    End Sub

End Class

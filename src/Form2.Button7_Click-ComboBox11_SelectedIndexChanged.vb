' Handles two events on the form. Choosing an entry in ComboBox11 rebuilds the wire,
' cable-characteristics and coefficient grids and the support and wire-type lists for that
' project. Button7 adds the smallest matching value from DataGridView50 and DataGridView51 to two
' height boxes and calls RISOVANIE. The selection handler records the line type in PROEKT. It also
' writes a row number into column 3 of DataGridView8 and checks column 2, which is what Button7
' later reads to find its key. Reference data comes from grids on Первоначальная_База, and Button7
' changes TextBox20 and TextBox28 only around its RISOVANIE call.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Line type set by the project selection: 1 when the project's type column reads "ВЛ 0,4кВ", 2
    ''' for "ВЛ 6-20кВ", and 3 for any other type and for the "НЕ ТИПОВОЙ ПРОЕКТ!" entry. It decides
    ''' the reliability coefficients written into DataGridView14.
    ''' </summary>
    Dim PROEKT As Integer

    ''' <summary>
    ''' Raises both height boxes by the smallest value found for the checked wire row, calls
    ''' RISOVANIE with the TextBox35 number and rezh, then restores the boxes, so the added offset
    ''' lasts only for that call.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Stays 1 for the whole handler and goes back to 0 both on the failure exit and at the
        ' normal end.
        PODVEC = 1

        ' The original texts are kept so they can be put back whatever happens in the two steps
        ' below.
        Dim edt0 As String = TextBox20.Text
        Dim edt1 As String = TextBox28.Text

        Try
            ' An empty TOK means no row of DataGridView8 is checked; then nothing is added and
            ' drawing uses the boxes as they are.
            Dim TOK As String = ""
            For r = 0 To DataGridView8.Rows.Count - 1
                ' Only the first row with column 2 checked counts. Its column 3 holds the row
                ' number written by the selection handler, and that number is the key searched for
                ' in both lookup grids.
                If DataGridView8.Item(2, r).Value = True Then
                    TOK = DataGridView8.Item(3, r).Value
                    Exit For
                End If
            Next
            If TOK <> "" Then
                ' Starts at 1000000 as a not-found sentinel, so any matching value below it
                ' replaces it and matches not below it are ignored.
                Dim Strela As String = "1000000"
                For r = 0 To DataGridView50.Rows.Count - 1
                    If TOK = DataGridView50.Item(3, r).Value Then
                        ' CDbl on both sides makes this a numeric comparison, so "900" beats
                        ' "1000" although as text it would not. A blank or non-numeric cell
                        ' throws, which jumps to the catch below and ends the handler.
                        If CDbl(DataGridView50.Item(1, r).Value) < CDbl(Strela) Then
                            Strela = DataGridView50.Item(1, r).Value
                        End If

                    End If
                Next
                ' The second grid keys on column 0 and takes the value from column 2, and the
                ' minimum runs across both grids together. For example, 1200 and 800 in
                ' DataGridView50 and 950 in DataGridView51 leave Strela at "800".
                For r = 0 To DataGridView51.Rows.Count - 1
                    If TOK = DataGridView51.Item(0, r).Value Then
                        If CDbl(DataGridView51.Item(2, r).Value) < CDbl(Strela) Then
                            Strela = DataGridView51.Item(2, r).Value
                        End If

                    End If
                Next
                ' If it still holds the sentinel, no row of either grid matched TOK.
                If Strela <> "1000000" Then
                    ' With a numeric operand, + converts the box text to Double and adds rather
                    ' than concatenating. For example, "10" with a Strela of "500" gives 10 + 0.5
                    ' = 10.5. An empty or non-numeric box throws here, and nothing is drawn.
                    TextBox20.Text = TextBox20.Text + Strela / 1000
                    TextBox28.Text = TextBox28.Text + Strela / 1000
                End If
            End If

        Catch ex As Exception
            ' Any failure while finding or adding the value restores both boxes, clears PODVEC and
            ' leaves without drawing.
            TextBox20.Text = edt0
            TextBox28.Text = edt1
            PODVEC = 0
            Exit Sub
        End Try

        Try
            Try
                ' Converting the TextBox35 text to Double throws on an empty or non-numeric entry.
                ' That exception, like any from RISOVANIE, is swallowed, and the restore below
                ' still runs.
                Dim igg As Double = TextBox35.Text
                RISOVANIE(igg, rezh)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        ' Restoring after the drawing keeps the added offset out of the boxes the user sees and
        ' edits.
        TextBox20.Text = edt0
        TextBox28.Text = edt1
        PODVEC = 0

    End Sub
    ''' <summary>
    ''' Clears every dependent grid, list and result display for the newly chosen project, refills
    ''' them from the reference grids on Первоначальная_База, and then calls Obnovlenie. Each stage
    ''' has its own Try, so a failure in project setup still lets the later resets and the final
    ''' Obnovlenie run.
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged

        Try

            ' The support lists are emptied here and refilled only for a standard project further
            ' down.
            ComboBox30.Items.Clear()
            ComboBox31.Items.Clear()

            DataGridView8.Rows.Clear()

            DataGridView14.Rows.Clear()

            DataGridView11.Rows.Clear()
            DataGridView12.Rows.Clear()

            DataGridView15.Rows.Clear()
            Try
                ' Removes every column except the first. After each removal u is set to 0 and Next
                ' brings it back to 1, so column 1 is removed on each pass. With 4 columns this
                ' removes three times and exits when the count reaches 1; with one column the body
                ' never runs.
                For u = 1 To DataGridView15.Columns.Count - 1
                    DataGridView15.Columns.RemoveAt(u)
                    u = 0
                    If DataGridView15.Columns.Count = 1 Then Exit For
                Next
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

        ' The drawing controls are hidden so nothing from the previous project stays on show.
        Try
            PictureBox1.Image = Nothing
            TrackBar1.Visible = False
            TextBox35.Visible = False
            TextBox36.Visible = False
            Button7.Visible = False
        Catch ex As Exception

        End Try

        Try
            ' The special entry skips the project lookup: every wire in the reference list is
            ' offered and the line type is 3.
            If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
                DataGridView8.Columns(0).HeaderText = "Провод TELREVAN (1 шт.)"
                PROEKT = 3
                Try
                    DataGridView8.Rows.Clear()
                    ' A single row is left, and its column 3 gets "1" as its row number; Button7
                    ' uses that column as the key into DataGridView50 and DataGridView51.
                    DataGridView8.RowCount = 1
                    Try
                        DataGridView8.Item(3, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                    Catch ex As Exception

                    End Try


                    DataGridView17.Rows.Clear()
                    DataGridView17.RowCount = 1

                    DataGridView8.Refresh()
                Catch ex As Exception

                End Try

                ' Each wire is added to the drop-down items of cell (0, 0) as its column 1 and
                ' column 2 texts joined by a space. A row that throws, for example on an empty
                ' cell, is skipped on its own.
                For y = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                    Try
                        Dim uio As DataGridViewComboBoxCell
                        uio = DataGridView8.Item(0, 0)
                        uio.Items.Add(Первоначальная_База.DataGridView5.Item(1, y).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, y).Value.ToString)
                    Catch ex As Exception

                    End Try
                Next

                DataGridView8.Columns(1).Visible = True
                ' Checking column 2 of the only row makes it the row Button7 takes its key from.
                DataGridView8.Item(2, 0).Value = True
                ComboBox29.SelectedItem = Nothing

                ' The lookup grids are emptied, so Button7 finds no match and adds nothing until
                ' they are filled again.
                DataGridView50.Rows.Clear()
                DataGridView51.Rows.Clear()
            Else

                Try
                    For y = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                        ' The project is matched by its name in column 1; its column 3 holds the
                        ' line type that sets PROEKT and ComboBox29.
                        If ComboBox11.Text = Первоначальная_База.DataGridView1.Item(1, y).Value Then
                            Try
                                If Первоначальная_База.DataGridView1.Item(3, y).Value = "ВЛ 0,4кВ" Then PROEKT = 1
                                If Первоначальная_База.DataGridView1.Item(3, y).Value = "ВЛ 6-20кВ" Then PROEKT = 2
                                ' Any type other than the two named ones, including an empty cell,
                                ' gives 3.
                                If Первоначальная_База.DataGridView1.Item(3, y).Value <> "ВЛ 0,4кВ" And Первоначальная_База.DataGridView1.Item(3, y).Value <> "ВЛ 6-20кВ" Then PROEKT = 3
                            Catch ex As Exception

                            End Try
                            Try
                                ' An empty type leaves ComboBox29 with no selection instead of
                                ' showing blank text.
                                If Первоначальная_База.DataGridView1.Item(3, y).Value = "" Then
                                    ComboBox29.SelectedItem = Nothing
                                Else
                                    ComboBox29.Text = Первоначальная_База.DataGridView1.Item(3, y).Value
                                End If
                            Catch ex As Exception

                            End Try


                            DataGridView8.Columns(0).HeaderText = "Провод TELREVAN (1 шт.)"

                            Try
                                DataGridView8.Rows.Clear()
                                DataGridView8.RowCount = 1
                                Try
                                    DataGridView8.Item(3, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                                Catch ex As Exception

                                End Try


                                DataGridView17.Rows.Clear()
                                DataGridView17.RowCount = 1

                                DataGridView8.Refresh()
                            Catch ex As Exception

                            End Try

                            For t = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                Try
                                    ' Column 10 of each wire row holds a '^'-separated list that
                                    ' decides whether the wire is added. A row whose list is too
                                    ' short for the entry read throws and is skipped.
                                    Dim mas() As String = Первоначальная_База.DataGridView5.Item(10, t).Value.ToString.Split("^")
                                    For f = 0 To mas.Length - 1
                                        If mas(y) = "1" Then
                                            Dim gfh As DataGridViewComboBoxCell
                                            gfh = DataGridView8.Item(f, 0)
                                            gfh.Items.Add(Первоначальная_База.DataGridView5.Item(1, t).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, t).Value.ToString)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Next

                            DataGridView8.Columns(1).Visible = True
                            DataGridView8.Item(2, 0).Value = True
                            ' Only the first project row with this name is used.
                            Exit For
                        Else
                            ' Reached only when no earlier row matched, because a match leaves the
                            ' loop. An unknown project gets one empty row, column 1 hidden and no
                            ' wire list.
                            If y = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                Try
                                    DataGridView8.Rows.Clear()
                                    DataGridView8.RowCount = 1


                                    DataGridView17.Rows.Clear()
                                    DataGridView17.RowCount = 1

                                    DataGridView8.Refresh()

                                    DataGridView8.Columns(1).Visible = False
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try

            End If

            ' DataGridView9 is laid out as 12 label/value rows with every value blank.
            Try
                'ТЕХНИЧЕСКИЕ ХАРАКТЕРИСТИКИ КАБЕЛЯ
                DataGridView9.RowCount = 12

                DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                DataGridView9.Item(1, 0).Value = ""

                DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                DataGridView9.Item(1, 1).Value = ""

                DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                DataGridView9.Item(1, 2).Value = ""

                DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                DataGridView9.Item(1, 3).Value = ""

                DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                DataGridView9.Item(1, 4).Value = ""

                DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                DataGridView9.Item(1, 5).Value = ""

                DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                DataGridView9.Item(1, 6).Value = ""

                DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                DataGridView9.Item(1, 7).Value = ""

                DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                DataGridView9.Item(1, 8).Value = ""

                DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                DataGridView9.Item(1, 9).Value = ""

                DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                DataGridView9.Item(1, 10).Value = ""
                DataGridView9.Item(1, 11).Value = ""
                ' Clearing the selection and current cell leaves no highlighted cell in the
                ' refilled grid.
                DataGridView9.ClearSelection()
                DataGridView9.CurrentCell = Nothing


                ' DataGridView14 holds 19 rows of design coefficients as comma-decimal strings.
                ' Rows 9 to 13, 17 and 18 get labels only, and rows 14 to 16 get fixed defaults.
                DataGridView14.RowCount = 19

                DataGridView14.Item(0, 0).Value = "Минимальное расстояние от провода до земли, м"
                DataGridView14.Item(1, 0).Value = "5"

                Try
                    DataGridView14.Item(0, 1).Value = "Коэффициент надежности по ответственности (для ветра)"
                    DataGridView14.Item(1, 1).Value = "1"

                    Try
                        ' Line type 1 lowers this reliability coefficient to 0,8, while types 2
                        ' and 3 keep 1. Row 4, the ice coefficient, follows the same rule.
                        If PROEKT = 1 Then DataGridView14.Item(1, 1).Value = "0,8"
                        If PROEKT = 2 Then DataGridView14.Item(1, 1).Value = "1"
                    Catch ex As Exception

                    End Try
                    DataGridView14.Item(0, 2).Value = "Коэффициент региональный по ветру"
                    DataGridView14.Item(1, 2).Value = "1"

                    DataGridView14.Item(0, 3).Value = "Коэффициент надежности по ветровой нагрузке"
                    DataGridView14.Item(1, 3).Value = "1,1"

                    DataGridView14.Item(0, 4).Value = "Коэффициент надежности по ответственности (для гололеда)"
                    DataGridView14.Item(1, 4).Value = "1"
                    Try
                        If PROEKT = 1 Then DataGridView14.Item(1, 4).Value = "0,8"
                        If PROEKT = 2 Then DataGridView14.Item(1, 4).Value = "1"
                    Catch ex As Exception

                    End Try

                    DataGridView14.Item(0, 5).Value = "Коэффициент региональный для гололеда"
                    DataGridView14.Item(1, 5).Value = "1"

                    DataGridView14.Item(0, 6).Value = "Коэффициент надежности по гололедной нагрузке"
                    ' For the ice-load reliability coefficient, an empty or unreadable TextBox6
                    ' falls back to 1,3, as does any value of 15 or less.
                    Dim pik As Double
                    If TextBox6.Text <> "" AndAlso Double.TryParse(TextBox6.Text.Replace(".", ","), pik) Then
                        ' Either '.' or ',' may be typed, and the replace leaves a comma, which
                        ' Double.TryParse reads as the decimal separator under a comma-decimal culture. For
                        ' example, "20.5" becomes 20,5, which is above 15 and gives "1,6".
                        If pik > 15 Then
                            DataGridView14.Item(1, 6).Value = "1,6"
                        Else
                            DataGridView14.Item(1, 6).Value = "1,3"
                        End If
                    Else
                        DataGridView14.Item(1, 6).Value = "1,3"
                    End If
                    DataGridView14.Item(0, 7).Value = "Коэффициент условий работы"
                    DataGridView14.Item(1, 7).Value = "0,5"

                    'Параметры опоры

                    DataGridView14.Item(0, 8).Value = "Параметры опоры"

                    ' Row 8 is styled as a green header that divides the load coefficients from
                    ' the support parameters.
                    DataGridView14.Item(0, 8).Style.BackColor = Color.Green
                    DataGridView14.Item(0, 8).Style.ForeColor = Color.White
                    DataGridView14.Item(0, 8).Style.Alignment = DataGridViewContentAlignment.MiddleCenter


                    DataGridView14.Item(1, 8).Value = "Значение"

                    DataGridView14.Item(1, 8).Style.BackColor = Color.Green
                    DataGridView14.Item(1, 8).Style.ForeColor = Color.White
                    DataGridView14.Item(1, 8).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView14.Item(0, 9).Value = "Максимальный изгибаюший момент стойки, кН*м"
                    DataGridView14.Item(0, 10).Value = "Высота стойки над уровнем земли, м"
                    DataGridView14.Item(0, 11).Value = "Глубина заделки стойки, м"
                    DataGridView14.Item(0, 12).Value = "Средняя ширина стойки, м"
                    DataGridView14.Item(0, 13).Value = "Площадь проекции, ограниченная контуром конструкции, её части или элемента с наветренной стороны на плоскость перпендикулярно ветровому потоку, вычисленная по наружному габариту, м²"
                    DataGridView14.Item(0, 14).Value = "Аэродинамический коэффициент опоры"
                    DataGridView14.Item(1, 14).Value = "1,4"
                    DataGridView14.Item(0, 15).Value = "Кривизна в опорном сечении, 1/м"
                    DataGridView14.Item(1, 15).Value = "0,0097"
                    DataGridView14.Item(0, 16).Value = "Угол поворота стойки в заделке, рад"
                    DataGridView14.Item(1, 16).Value = "0,01"
                    DataGridView14.Item(0, 17).Value = "Высота центра тяжести стойки, м"
                    DataGridView14.Item(0, 18).Value = "Масса надземной части стойки, кг"

                    DataGridView14.ClearSelection()
                    DataGridView14.CurrentCell = Nothing
                Catch ex As Exception

                End Try

                ' For the special project, no supports are listed, both boxes are fixed at 10, and
                ' the wire-type combos are filled from every row of DataGridView4.
                If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
                    ComboBox21.Items.Clear()
                    ComboBox22.Items.Clear()

                    TextBox20.Text = "10"
                    TextBox28.Text = "10"

                    ' Each item is the column 1 and column 11 texts joined by a space, added
                    ' identically to both combos.
                    For y = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                        ComboBox21.Items.Add(Первоначальная_База.DataGridView4.Item(1, y).Value + " " + Первоначальная_База.DataGridView4.Item(11, y).Value)
                        ComboBox22.Items.Add(Первоначальная_База.DataGridView4.Item(1, y).Value + " " + Первоначальная_База.DataGridView4.Item(11, y).Value)
                    Next
                Else
                    Try
                        ' For a standard project, supports are the rows of DataGridView3 whose
                        ' column 11 names the project and whose column 3 is "1".
                        For y = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            If Первоначальная_База.DataGridView3.Item(11, y).Value = ComboBox11.Text Then
                                If Первоначальная_База.DataGridView3.Item(3, y).Value = "1" Then
                                    ComboBox30.Items.Add(Первоначальная_База.DataGridView3.Item(1, y).Value)
                                    ComboBox31.Items.Add(Первоначальная_База.DataGridView3.Item(1, y).Value)
                                    ' Setting SelectedIndex after each add keeps the first support
                                    ' selected in both lists.
                                    ComboBox30.SelectedIndex = 0
                                    ComboBox31.SelectedIndex = 0
                                End If
                            End If

                        Next

                        Try
                            ComboBox21.Items.Clear()
                            ComboBox22.Items.Clear()

                            TextBox20.Text = ""
                            TextBox28.Text = ""

                            ' The row of the selected support supplies two parallel '^'-separated
                            ' lists. Column 4 gives the combo items, with '*' shown as a space,
                            ' and column 6 gives the matching values.
                            For y = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(1, y).Value = ComboBox30.Text Then
                                    Dim sgf() As String = Первоначальная_База.DataGridView3.Item(4, y).Value.ToString.Split("^")
                                    Dim sgf2() As String = Первоначальная_База.DataGridView3.Item(6, y).Value.ToString.Split("^")
                                    For k = 0 To sgf.Length - 1
                                        ComboBox21.Items.Add(sgf(k).Replace("*", " "))
                                        ComboBox22.Items.Add(sgf(k).Replace("*", " "))

                                        If k = 0 Then
                                            ' Only the first value sets the boxes, divided by
                                            ' 1000; for example, a column 6 of "9500^11000" puts
                                            ' 9.5 in both. If no support row matches, both boxes
                                            ' stay empty.
                                            TextBox20.Text = sgf2(k) / 1000
                                            TextBox28.Text = sgf2(k) / 1000
                                        End If
                                    Next

                                    ' The first entry is selected in both wire-type lists; an
                                    ' empty column 4 still splits into one empty item.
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
            Catch ex As Exception

            End Try
            Try
                ' REZKOF goes back to 0, and three toolbar items are hidden along with the
                ' previous results.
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


                    ' Every result label goes back to " = ", and the status label shows black text
                    ' asking for a new check. The picture boxes for the wind, ice, reliability,
                    ' clearance and sag checks are hidden below.
                    Label63.Text = "Выполни проверку!"
                    Label63.ForeColor = Color.Black
                Catch ex As Exception

                End Try

                Try
                    PictureBox8.Visible = False 'ветр
                    PictureBox10.Visible = False 'ветр
                    PictureBox13.Visible = False 'гололед
                    PictureBox12.Visible = False 'гололед
                    PictureBox15.Visible = False 'надежн
                    PictureBox14.Visible = False 'надежн
                    PictureBox11.Visible = False 'габариты
                    PictureBox9.Visible = False 'стрела
                Catch ex As Exception

                End Try


            Catch ex As Exception

            End Try

            Try
                ' Obnovlenie is called last, after all grids and boxes hold the new project's
                ' defaults; any exception it raises is ignored.
                Obnovlenie()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

End Class

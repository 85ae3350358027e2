' Collects the properties of the selected blocks from masBLOCK2023, collapses them into
' Form1.svoistva, and uses them to fill the Спецификация form before showing it modally. For each
' property, rows that agree keep their shared value and rows that disagree are replaced by the
' marker "*РАЗНЫЕ*". The row of Первоначальная_База.DataGridView3 that matches the two support
' combo boxes then supplies catalogue options and defaults. Stored values are decoded from
' "^"-separated entries with "*"-separated fields into Спецификация's wire, volume, branch and
' extra-work grids. Form1.svoistva, Form1.kolBLOK and Спецификация's public fields carry the
' shared state, and grids are cleared before refilling. After the dialog closes,
' Спецификация.BAZADAN is called.
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handler for the toolbar button. It returns early, without opening the dialog, when no
    ''' support mark is chosen, when the wire grid holds the mixed marker, when the selected blocks
    ''' have different trunk IDs, or when no base row matches the chosen support.
    ''' </summary>
    Private Sub ToolStripButton24_Click(sender As Object, e As EventArgs) Handles ToolStripButton24.Click
        ' Everything runs inside this outer Try. Any exception that escapes the inner Try blocks
        ' ends the handler silently, and the dialog is then not shown.
        Try ' Считываем все вх. данные

            Спецификация.Close()
            ' Cleared on every click. It is set again only when a wire/cable string is decoded
            ' further down, so a stale mark from an earlier run cannot survive.
            Form1.marcaOPOR = ""
            ' In VB, comparing a String to Nothing is the same as comparing it to an empty string.
            ' An empty combo box text therefore also triggers this message.
            If ComboBox4V.Text = Nothing Then
                MsgBox("Выберите марку опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            ' Column 0 of the wire grid holds "*РАЗНЫЕ*" when the selected blocks use different
            ' wires. That case is rejected before any state is changed.
            For i As Integer = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Item(0, i).Value = "*РАЗНЫЕ*" Then
                    MsgBox("Марка провода/кабеля д.б. одинаковой!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Exit Sub
                End If
            Next

            ' masBLOCK2023 is read with 1-based rows up to Kolvl. Turning "0" into "" in the six
            ' compared columns makes a zero and an empty value count as equal below. For example,
            ' row 1 with "0" and row 2 with "" would otherwise mark the property as "*РАЗНЫЕ*".
            For i As Integer = 1 To Kolvl
                If masBLOCK2023(i, 7) = "0" Then masBLOCK2023(i, 7) = "" '-shy 11
                If masBLOCK2023(i, 18) = "0" Then masBLOCK2023(i, 18) = "" '-shy 29
                If masBLOCK2023(i, 19) = "0" Then masBLOCK2023(i, 19) = "" '-shy 30
                If masBLOCK2023(i, 40) = "0" Then masBLOCK2023(i, 40) = "" '-shy 12
                If masBLOCK2023(i, 16) = "0" Then masBLOCK2023(i, 16) = "" '-shy 15
                If masBLOCK2023(i, 17) = "0" Then masBLOCK2023(i, 17) = "" '-shy 25
            Next

            ' Row 1 seeds every collapsed property. Rows 2 to Kolvl are then compared against
            ' these seeds.
            Form1.svoistva(17) = masBLOCK2023(1, 26) 'тип опоры
            Form1.svoistva(18) = masBLOCK2023(1, 37) 'ID Магистрали
            'Измен.данн-ти
            Form1.svoistva(11) = masBLOCK2023(1, 7) ' провод/кабель, шоб, трос + длины 
            Form1.svoistva(29) = masBLOCK2023(1, 18) ' проектное закрепление до , м.  (фиксир. при разных магистралях ответвления)     С
            Form1.svoistva(30) = masBLOCK2023(1, 19) ' проектная стрела провеса, м.                                                      D
            Form1.svoistva(12) = masBLOCK2023(1, 40) ' тип и количество абонентских ответвлений                                         M
            Form1.svoistva(15) = masBLOCK2023(1, 16) ' магистральные ответвления (в том числе и пересечения)                            P
            Form1.svoistva(25) = masBLOCK2023(1, 17) ' установка объемов                                                                 Q
            ' When Kolvl is 1 this loop does not run, and the row-1 values pass through unchanged.
            ' A trunk ID that differs from row 1 aborts the handler. Because Спецификация was
            ' already closed, nothing is shown in that case.
            For i As Integer = 2 To Kolvl
                If Form1.svoistva(18) <> masBLOCK2023(i, 37) Then
                    MsgBox("Разная магистраль для ответвлений!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Exit Sub  'магистраль
                End If
                ' The outer If makes the marker sticky: once a property becomes "*РАЗНЫЕ*" it is
                ' never compared again. For example, values "a", "a", "b" in rows 1 to 3 give "a"
                ' after row 2 and "*РАЗНЫЕ*" after row 3.
                If Form1.svoistva(11) <> "*РАЗНЫЕ*" Then If Form1.svoistva(11) <> masBLOCK2023(i, 7) Then Form1.svoistva(11) = "*РАЗНЫЕ*" ' провод/кабель, шоб, трос + длины 
                If Form1.svoistva(29) <> "*РАЗНЫЕ*" Then If Form1.svoistva(29) <> masBLOCK2023(i, 18) Then Form1.svoistva(29) = "*РАЗНЫЕ*" 'проектное закрепление до , м.  (фиксир. при разных магистралях ответвления)     С
                If Form1.svoistva(30) <> "*РАЗНЫЕ*" Then If Form1.svoistva(30) <> masBLOCK2023(i, 19) Then Form1.svoistva(30) = "*РАЗНЫЕ*" 'проектная стрела провеса, м.                                                      D
                If Form1.svoistva(12) <> "*РАЗНЫЕ*" Then If Form1.svoistva(12) <> masBLOCK2023(i, 40) Then Form1.svoistva(12) = "*РАЗНЫЕ*" 'тип и количество абонентских ответвлений                                         M
                If Form1.svoistva(15) <> "*РАЗНЫЕ*" Then If Form1.svoistva(15) <> masBLOCK2023(i, 16) Then Form1.svoistva(15) = "*РАЗНЫЕ*" 'магистральные ответвления (в том числе и пересечения)                            P
                If Form1.svoistva(25) <> "*РАЗНЫЕ*" Then If Form1.svoistva(25) <> masBLOCK2023(i, 17) Then Form1.svoistva(25) = "*РАЗНЫЕ*" 'установка объемов                                                                 Q
            Next

            ' Only when kolBLOK is 1 is the title taken from TextBox2V. For kolBLOK 2, the title
            ' is chosen further down from which properties differ.
            If Form1.kolBLOK = 1 Then Спецификация.Text = "Спецификация-" + TextBox2V.Text
            Спецификация.magis = Form1.svoistva(18) ' ID магистрали
            Спецификация.forma = 20
            Спецификация.KOFFizm = 1
            Спецификация.ToolStripButton15.Visible = False

            ' ТИПОРАЗМЕРЫ ПРОВОДа
            Спецификация.provod = ""
            ' Builds a ";"-joined list of column 0 of the wire grid. For example, rows "A" and "B"
            ' give "A;B", and an empty grid leaves provod as "".
            For k As Integer = 0 To DataGridView1.RowCount - 1
                If Спецификация.provod = "" Then
                    Спецификация.provod = DataGridView1.Item(0, k).Value
                Else
                    Спецификация.provod = Спецификация.provod + ";" + DataGridView1.Item(0, k).Value
                End If
            Next
            'Форма Спецификация.dataGridV1 -Марка конструкции
            Try
                'Форма Спецификация.dataGridV4 -Доп. характеристики
                Спецификация.DataGridView4.Rows.Clear()
                Спецификация.DataGridView22.Rows.Clear()

                Спецификация.DataGridView7.Rows.Clear() ' Объемы [Спецификация.dataGridV7]

                'Чистим нижние столбцы (Доп.характ.) если были перезаписаны
                Dim i As Integer
                ' Columns are removed from the last one down to index 5, so each removal leaves
                ' lower indices untouched. Columns 0–4 remain, and the extra-work columns added
                ' later therefore land at index j + 5.
                For i = Спецификация.DataGridView4.ColumnCount - 1 To 5 Step -1
                    Спецификация.DataGridView4.Columns.RemoveAt(i)
                Next
            Catch ex As Exception

            End Try

            ' Otkat stays 0 unless a matching base row is found. The check after the loop relies
            ' on it.
            Try
                Dim Otkat As Integer = 0
                Спецификация.DataGridView1.Rows.Clear() ' очищаем грид
                ' Only the first row whose column 1 equals the support mark and whose column 11
                ' equals ComboBox3V is used. The loop exits right after processing it.
                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox4V.Text And Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then
                        ' The collapsed wire, sag and fixing values are saved here because the
                        ' mixed-value branch overwrites them with base defaults for display. They
                        ' are restored once the grids are filled.
                        Dim prov_kabel As String = Form1.svoistva(11)
                        Dim ves As String = Form1.svoistva(30)
                        Dim glub As String = Form1.svoistva(29)
                        'Если изменения есть то проверяем и вносим при новых изменённых параметрах 
                        If (Form1.svoistva(11) = "*РАЗНЫЕ*" Or Form1.svoistva(30) = "*РАЗНЫЕ*" Or Form1.svoistva(29) = "*РАЗНЫЕ*") And Form1.kolBLOK = 2 Then
                            ' Column 12 holds "^"-separated fields. Field 0 is used in the wire
                            ' string, field 4 as the fixing value and field 5 as the sag. Columns
                            ' 4 and 5 supply wire and ШОБ lists, and only their first entries are
                            ' used.
                            Dim arrbyf As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                            Dim arrprov As String() = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString.Split("^")
                            Dim arrshob As String() = Первоначальная_База.DataGridView3.Item(5, i).Value.ToString.Split("^")
                            '-------------------------------------------
                            Dim shn As String = "" 'троса]

                            'выводим в Спецификация.Column5 только монтажные параметры (если они есть)
                            If Form1.svoistva(29) = "*РАЗНЫЕ*" Then If arrbyf.Length > 4 Then If arrbyf(4) <> "" Then Form1.svoistva(29) = arrbyf(4) '-shy 29
                            ' профиль/количество - potyj

                            If Form1.svoistva(11) = "*РАЗНЫЕ*" Or Form1.svoistva(30) = "*РАЗНЫЕ*" Then
                                ' With fewer than six fields there is no field 5 and the sag stays
                                ' as it is; otherwise it is stored with a leading "*".
                                If arrbyf.Length > 5 Then If arrbyf(5) <> "" Then Form1.svoistva(30) = "*" & arrbyf(5) '-shy 30
                                ' The mixed wire value is rebuilt from catalogue defaults in the
                                ' form wire * ШОБ * "шт." * field 0 of column 12. The grid
                                ' decoding below then has a single consistent string to split.
                                Form1.svoistva(11) = arrprov(0) + "*" + arrshob(0) + "*шт.*" + arrbyf(0) '-shy 11 провода/кабеля/тросы + коэффиц.
                                ' SPEC receives the rebuilt wire string, the ";"-joined wire list,
                                ' an empty shn and the current sag value.
                                SPEC(Form1.svoistva(11), Спецификация.provod, shn, Form1.svoistva(30))
                            End If
                            '--------------------------------------------------------
                            If (prov_kabel = "*РАЗНЫЕ*" Or ves = "*РАЗНЫЕ*") And glub = "*РАЗНЫЕ*" Then
                                Спецификация.Text = "Спецификация и ведомость работ выбранных опор отличается!"
                            Else
                                ' The title depends on which saved originals were mixed. Wire or
                                ' sag mixed together with fixing gives the combined message. Only
                                ' wire or sag mixed gives the specification message. Only fixing
                                ' mixed gives the volumes message.
                                If prov_kabel = "*РАЗНЫЕ*" Or ves = "*РАЗНЫЕ*" Then
                                    Спецификация.Text = "Спецификация выбранных опор отличается!"
                                Else
                                    Спецификация.Text = "Ведомость объёмов работ выбранных опор отличается!"
                                End If
                            End If
                        Else
                            ' Reached when nothing relevant differs, or when kolBLOK is not 2. The
                            ' "identical" title is set only for kolBLOK 2.
                            If Form1.kolBLOK = 2 Then Спецификация.Text = "Спецификация выбранных опор одинакова!"
                        End If

                        '--------------------------------------------------------
                        If Form1.svoistva(11) <> "" And Form1.svoistva(11) <> "0" Then '-shy 11
                            ' Replaces only the first "*" with a space, so the first wire name and
                            ' size become one token like the later ones. For example, "A*50*1*c*B
                            ' 70*2*d" becomes "A 50*1*c*B 70*2*d".
                            Dim prov_kab As String = Form1.svoistva(11).Substring(0, Form1.svoistva(11).IndexOf("*")) + " " + Form1.svoistva(11).Substring(Form1.svoistva(11).IndexOf("*") + 1, Form1.svoistva(11).Length - Form1.svoistva(11).IndexOf("*") - 1) ' -shy 11 провода/кабеля/тросы + коэффиц.
                            ' After splitting, each wire takes three elements: name with size,
                            ' quantity, and purpose. In the example, the split gives six elements
                            ' and so two grid rows.
                            Dim array As String() = prov_kab.ToString.Split("*")
                            ' Sag parts line up with wire rows. In the mixed branch the stored sag
                            ' begins with "*", so its first part is empty.
                            Dim arrayves As String() = Form1.svoistva(30).ToString.Split("*") '-shy 30
                            ' The first token, wire name plus size, becomes Form1's support mark.
                            Form1.marcaOPOR = array(0)
                            Спецификация.DataGridView1.RowCount = array.Length / 3

                            Спецификация.DataGridView1.Refresh()

                            ' Fills row 0. The combo cell's drop-down list is built from column 4
                            ' of the matched base row before the value is chosen.
                            Try
                                If prov_kab <> "" And prov_kab <> "0" Then
                                    Dim prov As DataGridViewComboBoxCell = Спецификация.DataGridView1(0, 0)

                                    ' Column 4 stores options as "name*size" entries separated by
                                    ' "^". Replacing "*" with a space gives the same "name size"
                                    ' form as array(0), so the Contains check can match.
                                    If Первоначальная_База.DataGridView3.Item(4, i).Value <> "" Then
                                        Dim prov2() As String = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString.Split("^") ' провод

                                        For j As Integer = 0 To prov2.Length - 1 ' Занесение д.возможн. значений (в выпад.список Спецификация.dataGridV1 (1 -я строка))
                                            prov.Items.Add(prov2(j).Replace("*", " "))
                                        Next

                                        ' Проверка = в Спецификация.dataGridV1 должен входить вносимый тип проводов (иначе - замена)

                                        If Not prov.Items.Contains(array(0)) Then
                                        Else
                                            Спецификация.DataGridView1(0, 0).Value = array(0)
                                        End If
                                    End If

                                    Спецификация.DataGridView1(1, 0).Value = array(1) ' Знач. второй строки
                                    Спецификация.DataGridView1(2, 0).Value = array(2) ' Знач. третьей строки
                                    Try
                                        ' Sag is written only when the number of sag parts equals
                                        ' the number of wire rows, which is array.Length / 3
                                        ' compared as a Double. Otherwise column 3 keeps its
                                        ' previous content.
                                        If arrayves.Length = array.Length / 3 Then Спецификация.DataGridView1(3, 0).Value = arrayves(0) ' Знач. 4 строки
                                    Catch ex As Exception

                                    End Try
                                End If
                            Catch ex As Exception

                            End Try

                            ' Fills rows after the first. Row j + 1 reads elements (j + 1) * 3 to
                            ' (j + 1) * 3 + 2, so row 1 uses elements 3, 4 and 5.
                            Try
                                ' Остальное
                                For j As Integer = 0 To Спецификация.DataGridView1.RowCount - 1
                                    'Вносимые в Спецификация.dataGridV1 значения проводов
                                    Try
                                        Dim prov As DataGridViewComboBoxCell = Спецификация.DataGridView1(0, j + 1)

                                        Try
                                            ' A catalogue wire matches when its column 1, a space,
                                            ' and its DISTANCE column together equal the stored
                                            ' token. Only the first match contributes its column
                                            ' 14 options, a "^"-separated list.
                                            For k As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                                                ' - выбор провода из Первоначальная_База.dataGridV2
                                                If (Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value) = array(((j + 1) * 3) + 0) Then
                                                    ' ДОП.ХАРАКТ. (Первоначальная_База.dataGridV2) -----------------------
                                                    If Первоначальная_База.DataGridView2(14, k).Value <> Nothing Then ' Первоначальная_База.[dataGridV2 столбец 14] -доп.хар-ки!
                                                        Dim arrayProvod2() As String = Первоначальная_База.DataGridView2(14, k).Value.ToString.Split("^")
                                                        For l As Integer = 0 To arrayProvod2.Length - 1
                                                            prov.Items.Add(arrayProvod2(l))
                                                        Next
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try

                                        ' A combo cell's value has to be one of its Items. When
                                        ' the catalogue did not supply the stored wire, it is
                                        ' added to the list first, so older wires still display.
                                        If prov.Items.Contains(array(((j + 1) * 3) + 0)) Then
                                            Спецификация.DataGridView1(0, j + 1).Value = array((j + 1) * 3 + 0)
                                        Else
                                            prov.Items.Add(array(((j + 1) * 3) + 0)) '-shy 2
                                            Спецификация.DataGridView1(0, j + 1).Value = array((j + 1) * 3 + 0)
                                        End If

                                        Спецификация.DataGridView1(1, j + 1).Value = array((j + 1) * 3 + 1) ' кол.
                                        Спецификация.DataGridView1(2, j + 1).Value = array((j + 1) * 3 + 2) ' назначение сокращ.

                                        Try
                                            If arrayves.Length = array.Length / 3 Then Спецификация.DataGridView1(3, j + 1).Value = arrayves(j + 1)
                                        Catch ex As Exception

                                        End Try
                                    Catch ex As Exception

                                    End Try
                                Next
                            Catch ex As Exception

                            End Try
                        End If

                        ' ОБЪЕМЫ
                        If Form1.svoistva(29) <> "" And Form1.svoistva(29) <> "0" Then
                            ' Volumes are stored as groups of four "*"-separated fields, one grid
                            ' row per group, in columns 0–3. For example, eight fields give two
                            ' rows. CInt rounds the count, so a leftover part-group can round up
                            ' to an extra row.
                            Try

                                Dim array() As String = Form1.svoistva(29).Split("*")

                                For j As Integer = 0 To CInt(array.Length / 4) - 1
                                    If j = 0 Then 'промежут.массивы
                                        Спецификация.DataGridView7.Rows.Add() ' Объемы

                                        ' Only row 0 gets the unit list explicitly. Later rows are
                                        ' added as copies of row 0.
                                        Dim techcombo As DataGridViewComboBoxCell = Спецификация.DataGridView7(2, 0)
                                        techcombo.Items.Add("шт.")
                                        techcombo.Items.Add("кг")
                                        techcombo.Items.Add("м")
                                        techcombo.Items.Add("м²")
                                        techcombo.Items.Add("м³")
                                        techcombo.Items.Add("компл.")

                                        Спецификация.DataGridView7.Item(0, j).Value = array(j * 4)
                                        Спецификация.DataGridView7.Item(1, j).Value = array(j * 4 + 1)
                                        Спецификация.DataGridView7.Item(2, j).Value = array(j * 4 + 2)
                                        Спецификация.DataGridView7.Item(3, j).Value = array(j * 4 + 3)


                                    Else
                                        Спецификация.DataGridView7.Rows.AddCopy(0) ' Объемы
                                        Спецификация.DataGridView7.Item(0, j).Value = array(j * 4)
                                        Спецификация.DataGridView7.Item(1, j).Value = array(j * 4 + 1)
                                        Спецификация.DataGridView7.Item(2, j).Value = array(j * 4 + 2)
                                        Спецификация.DataGridView7.Item(3, j).Value = array(j * 4 + 3)
                                    End If
                                Next
                                Спецификация.DataGridView7.Refresh()
                            Catch ex As Exception

                            End Try

                        End If
                        ' The original collapsed values go back into Form1.svoistva, so the mixed
                        ' markers, rather than the catalogue defaults used for display, remain for
                        ' the rest of the handler and for other forms.
                        Form1.svoistva(11) = prov_kabel ' возвращаем значения свойств (marka_kabel)
                        Form1.svoistva(30) = ves
                        Form1.svoistva(29) = glub

                        Try
                            ' количество базовых объемов
                            Спецификация.ToolStripSplitButton2.DropDownItems.Clear()
                            ' Columns 16 and 24 of the base row are joined as strings. Each "^"
                            ' entry becomes one drop-down menu item named by its first "*" field.
                            ' Any text through the first "]" is dropped, so "ab]Name*5" shows as
                            ' "Name".
                            Dim alm As String = Первоначальная_База.DataGridView3.Item(16, i).Value + Первоначальная_База.DataGridView3.Item(24, i).Value  ' in 3 - названия работ объемов ' in 11 - расчет объемов
                            If alm <> "" Then
                                Dim array() As String = alm.Split("^")
                                For j As Integer = 0 To array.Length - 1
                                    Dim arrayov() As String = array(j).Split("*")
                                    Dim TSMenuItem As ToolStripMenuItem

                                    If arrayov(0).Contains("]") Then
                                        TSMenuItem = Спецификация.ToolStripSplitButton2.DropDownItems.Add(arrayov(0).Remove(0, arrayov(0).IndexOf("]") + 1))
                                    Else
                                        TSMenuItem = Спецификация.ToolStripSplitButton2.DropDownItems.Add(arrayov(0))
                                    End If

                                    ' Every menu item gets the same resource icon, converted to a
                                    ' bitmap.
                                    TSMenuItem.Image = My.Resources.__1.ToBitmap

                                Next
                            End If
                        Catch ex As Exception

                        End Try

                        ' Marks the support as found and stops the search after the first matching
                        ' base row.
                        Otkat = 1
                        Exit For
                    End If
                Next
                ' No matching base row means no dialog is shown. The Exit Sub happens before
                ' column 3 of the wire grid is unlocked.
                If Otkat = 0 Then
                    MsgBox("Данной опоры нет в БАЗЕ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                Спецификация.DataGridView1(5, 0).Value = DBNull.Value ' Код кострукции 
                Спецификация.DataGridView1.Columns(3).ReadOnly = False
                Спецификация.DataGridView1.Columns(3).DefaultCellStyle.ForeColor = Color.Red
            Catch ex As Exception

            End Try

            ' Abonent branches: when they differ across two selected blocks, KofDOP is set to 1
            ' and ToolStrip5 is shown. The trunk-branch block below can overwrite both unless this
            ' property is mixed.
            Try
                '--------------------------------------------------------
                '-Добавление Абон.ответвлений-(для магистр.Dgv3, для абон.Dgv1-имеется)                      '
                '--------------------------------------------------------

                If Form1.svoistva(12) = "*РАЗНЫЕ*" And Form1.kolBLOK = 2 Then
                    Спецификация.KofDOP = 1
                    Спецификация.ToolStrip5.Visible = True
                Else
                    Спецификация.KofDOP = 0
                    Спецификация.ToolStrip5.Visible = False
                End If

                Спецификация.DataGridView2.Rows.Clear() ' очищаем грид-вью
                Спецификация.Abonent = Form1.svoistva(12)
                ' VB's And binds tighter than Or. The value is rejected when it is "0", empty or
                ' mixed, or when it starts with none of "1ф*", "3ф*" and "3м*".
                If Form1.svoistva(12) = "0" Or Form1.svoistva(12) = "" Or Form1.svoistva(12) = "*РАЗНЫЕ*" Or Not Form1.svoistva(12).StartsWith("1ф*") And Not Form1.svoistva(12).StartsWith("3ф*") And Not Form1.svoistva(12).StartsWith("3м*") Then '-shy 40
                    Спецификация.otvetv = ""
                Else
                    Спецификация.otvetv = Form1.svoistva(12)
                    ' Each "^" entry becomes one row of DataGridView2. Field 0 selects the row
                    ' label, field 1 holds the name with a phase tag and a trailing digit, and
                    ' field 2 goes to column 2.
                    Dim array() As String = Спецификация.otvetv.ToString.Split("^")

                    For j As Integer = 0 To array.Length - 1
                        Спецификация.DataGridView2.Rows.Add() ' добавляем строку в грид-вью и заполняем
                        Dim pervray As String() = array(j).ToString.Split("*")
                        If pervray(0) = "1ф" Then
                            Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = "Абонентское ответвление (1-фазное)"
                        End If
                        If pervray(0) = "3ф" Then
                            Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = "Абонентское ответвление (3-фазное)"
                        End If
                        If pervray(0) = "3м" Then
                            Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = "Магистральное ответвление"
                        End If
                        Try
                            ' Two characters are cut from the end and the phase tags are removed.
                            ' For example, "K (1ф.№2)-3" becomes "K" in column 1, while the last
                            ' character "3" goes to ToolStripTextBox1 and column 4.
                            If pervray(1) <> "0" And pervray(1) <> "" Then
                                Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).Value = pervray(1).Remove(pervray(1).Length - 2, 2).ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                            Else
                                Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).Value = "0"
                            End If

                            Спецификация.DataGridView2(2, Спецификация.DataGridView2.Rows.Count - 1).Value = pervray(2)
                            ' An empty field 1 passes this check. Substring then throws, and the
                            ' surrounding Catch skips the phase lookups for that row.
                            If pervray(1) <> "0" Then
                                Спецификация.ToolStripTextBox1.Text = pervray(1).Substring(pervray(1).Length - 1, 1)
                                Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = pervray(1).Substring(pervray(1).Length - 1, 1)
                            End If

                            ' The phase tag in field 1 sets both the toolbar combo text and
                            ' Спецификация.faza. If several entries carry tags, the last row
                            ' processed wins.
                            If pervray(1).Contains("(1ф.№1)") Then
                                Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №1)"
                                Спецификация.faza = "1-фазное (фаза №1)"
                            End If
                            If pervray(1).Contains("(1ф.№2)") Then
                                Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №2)"
                                Спецификация.faza = "1-фазное (фаза №2)"
                            End If
                            If pervray(1).Contains("(1ф.№3)") Then
                                Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №3)"
                                Спецификация.faza = "1-фазное (фаза №3)"
                            End If
                            If pervray(1).Contains("(3ф.)") Then
                                Спецификация.ToolStripComboBox1.Text = "3-фазное"
                                Спецификация.faza = "3-фазное"
                            End If
                        Catch ex As Exception

                        End Try

                    Next
                End If

            Catch ex As Exception

            End Try
            Try
                ' --------------------------------------------------------
                ' - Добавление Магистр. ответвлений- (для магистр. Dgv3 и DgV5, для абон.нет
                '--------------------------------------------------------
                If Form1.svoistva(12) <> "*РАЗНЫЕ*" Then
                    ' Runs only when abonent branches are not mixed, so mixed abonent branches
                    ' keep the ToolStrip5 state set above.
                    If Form1.svoistva(15) = "*РАЗНЫЕ*" And Form1.kolBLOK = 2 Then
                        Спецификация.KofDOP = 1
                        Спецификация.ToolStrip5.Visible = True
                    Else
                        Спецификация.KofDOP = 0
                        Спецификация.ToolStrip5.Visible = False
                    End If
                End If
                ' otvetv ends up as the abonent part, then "^", then the trunk-branch part. Each
                ' part is included only when it holds a real value. With neither part, otvetv is
                ' "".
                If (Form1.svoistva(15) = "0" Or Form1.svoistva(15) = "" Or Form1.svoistva(15) = "*РАЗНЫЕ*") And Спецификация.otvetv = "" Then
                    Спецификация.otvetv = ""
                Else
                    ' Here otvetv is empty, so the trunk-branch value must be a real one.
                    ' Otherwise the first condition would have held, and the value is taken as it
                    ' is.
                    If Спецификация.otvetv = "" Then
                        If Form1.svoistva(15) = "0" Or Form1.svoistva(15) = "" Then
                            Спецификация.otvetv = ""
                        Else
                            Спецификация.otvetv = Form1.svoistva(15)
                        End If
                    Else
                        ' An empty branch of the If: with no real trunk-branch value, otvetv keeps
                        ' only the abonent part.
                        If Form1.svoistva(15) = "0" Or Form1.svoistva(15) = "" Or Form1.svoistva(15) = "*РАЗНЫЕ*" Then
                        Else
                            Спецификация.otvetv = Спецификация.otvetv + "^" + Form1.svoistva(15)
                        End If
                    End If
                    ' Trunk-branch rows are added only when that property holds a real value and
                    ' abonent branches are not mixed.
                    If Form1.svoistva(15) <> "0" And Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "*РАЗНЫЕ*" And Form1.svoistva(12) <> "*РАЗНЫЕ*" Then
                        Dim array() As String = Form1.svoistva(15).ToString.Split("^")
                        For j As Integer = 0 To array.Length - 1
                            Dim array2() As String = array(j).Split("*")
                            Спецификация.DataGridView2.Rows.Add() ' добавляем строку в грид-вью и заполняем
                            ' A first field containing ";" carries a name and a count. With
                            ' exactly two parts, the count goes to column 4. With any other number
                            ' of parts, only the name is used and the count is "1".
                            If array2(0).Contains(";") Then '-shy Bitweene
                                Dim arraynew() As String = array2(0).Split(";")
                                If arraynew.Length = 2 Then
                                    If arraynew(0).Contains("]") Then
                                        Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = arraynew(0).Remove(0, arraynew(0).IndexOf("]") + 1)
                                    Else
                                        Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = arraynew(0)
                                    End If
                                    Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = arraynew(1)
                                Else '-shy all others
                                    ' Any text through the first "]" is stripped from the
                                    ' displayed name, as for the menu items.
                                    If arraynew(0).Contains("]") Then
                                        Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = arraynew(0).Remove(0, arraynew(0).IndexOf("]") + 1)
                                    Else
                                        Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = arraynew(0)
                                    End If 'всегда 1?
                                    Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = "1"
                                End If


                            Else
                                ' Without ";" the count is fixed at "1". Columns 1 and 2 are then
                                ' locked with "<--->" placeholders.
                                If array2(0).Contains("]") Then
                                    Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = array2(0).Remove(0, array2(0).IndexOf("]") + 1)
                                Else
                                    Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = array2(0)
                                End If
                                Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = "1"
                            End If

                            Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).Value = "<--->" '-shy ""
                            Спецификация.DataGridView2(2, Спецификация.DataGridView2.Rows.Count - 1).Value = "<--->"

                            Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).ReadOnly = True
                            Спецификация.DataGridView2(2, Спецификация.DataGridView2.Rows.Count - 1).ReadOnly = True


                        Next
                    End If
                End If

                Спецификация.DataGridView2.CurrentCell = Nothing ' - убираем курсор
                Спецификация.DataGridView2.ClearSelection()

            Catch ex As Exception

            End Try


            ' Extra works: when they differ across two blocks, KofOB is set to 1 and ToolStrip6 is
            ' shown. Both grids are filled only from a real, non-mixed value.
            Try
                '  Добавление допполнений в DgV22
                If Form1.svoistva(25) = "*РАЗНЫЕ*" And Form1.kolBLOK = 2 Then
                    Спецификация.KofOB = 1
                    Спецификация.ToolStrip6.Visible = True
                Else
                    Спецификация.KofOB = 0
                    Спецификация.ToolStrip6.Visible = False
                End If
                If Form1.svoistva(25) = "0" Or Form1.svoistva(25) = "" Or Form1.svoistva(25) = "*РАЗНЫЕ*" Then
                    Спецификация.doplinia = ""
                Else
                    Спецификация.doplinia = Form1.svoistva(25)
                    ' Each "^" entry is one extra work. Its first "*" field is the name, and the
                    ' rest are triples of wire, value and count.
                    Dim array() As String = Form1.svoistva(25).ToString.Split("^")
                    ' массив допработ
                    Try
                        Спецификация.DataGridView22.Columns(1).Visible = False
                        ' The first pass adds one DataGridView22 row and one DataGridView4 column
                        ' per work. Column 1 of DataGridView22 stays hidden until the pass ends.
                        For j As Integer = 0 To array.Length - 1
                            ' для DataV22 -названия доп.работ-
                            Dim arrayX() As String = array(j).Split("*")
                            If j = 0 Then
                                ' Only for the first work does the name combo of row 0 get one
                                ' item per row of DataGridView5, built from columns 1 and 2 joined
                                ' by a space. Later rows are copies of row 0. RowCount is set to 1
                                ' on every pass, which keeps just that one row.
                                For i As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    Спецификация.DataGridView22.RowCount = 1
                                    Try
                                        ' col0 -название
                                        Dim techcombo As DataGridViewComboBoxCell = Спецификация.DataGridView22(0, 0)
                                        techcombo.Items.Add(Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString)
                                    Catch ex As Exception

                                    End Try
                                Next

                            Else
                                Спецификация.DataGridView22.Rows.AddCopy(0)
                            End If
                            Try
                                Спецификация.DataGridView22(0, j).Value = arrayX(0) ' Знач. 1строки
                            Catch ex As Exception

                            End Try

                            ' Each new column is appended after the five base columns kept
                            ' earlier. It takes index j + 5 only when every earlier append
                            ' succeeded, and its header is the work name.
                            Try
                                'Новое добавление DataV4 (этого? - Описано выше "Доп. хар-ки строка 5,7,9 ...)

                                Dim textCol As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
                                With textCol

                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    .DefaultCellStyle.BackColor = Color.White
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                End With

                                Спецификация.DataGridView4.Columns.Add(textCol)
                                Спецификация.DataGridView4.Columns(j + 5).HeaderText = arrayX(0)
                                Спецификация.DataGridView4.Columns(j + 5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                            Catch ex As Exception

                            End Try
                        Next

                        Спецификация.DataGridView22.ClearSelection() ' - убираем курсор
                        Спецификация.DataGridView22.CurrentCell = Nothing
                        Спецификация.DataGridView22.Columns(1).Visible = True
                    Catch ex As Exception

                    End Try

                    ' The second pass fills DataGridView4 rows. The first work defines the rows,
                    ' and each later work only adds its values in its own column.
                    Try
                        ' Доп. работы добавл. вып. списки DgV4 + кол (строки) {если доп.работы на разн.вар-ты проводов}
                        For j As Integer = 0 To array.Length - 1 'перебираем доп. работ (по столбцам)
                            Dim arrayX() As String = array(j).Split("*") 'в доп работах получаем вари-ты прво_нов-нов_сеч_кол*прово_нов-нов_сеч_кол
                            If arrayX.Length > 0 Then ' - доп.работы != 0 (шоб чего?)
                                If j = 0 Then
                                    ' One row per triple after the name. For example,
                                    ' "W*A*5*2*B*6*1" gives rows (A, 5, 2) and (B, 6, 1): the wire
                                    ' goes to column 0, the value to column 5 and the count to
                                    ' column 2.
                                    For i = 0 To (arrayX.Length - 1) / 3 - 1 ' текущее количество строк  в столбце DataV4
                                        Спецификация.DataGridView4.Rows.Add() ' Строки(добавл)
                                        Try
                                            ' ====================================
                                            Dim prov As DataGridViewComboBoxCell = Спецификация.DataGridView4(0, Спецификация.DataGridView4.RowCount - 1)

                                            ' Добавл.в выпадают.списки строки 5,7,9 (DataV4) значен. проводов (устар. подхода, на случай неимения провод. в DataV22)
                                            Try
                                                ' Same catalogue lookup as for the wire grid. The
                                                ' first DataGridView2 row whose name plus DISTANCE
                                                ' equals the row's wire supplies the column 14
                                                ' options.
                                                For k As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                                                    ' - выбор провода из Первоначальная_База.dataGridV2
                                                    If (Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value) = arrayX(((i * 3) + 1)) Then
                                                        ' ДОП.ХАРАКТ. (Первоначальная_База.dataGridV2) -----------------------
                                                        If Первоначальная_База.DataGridView2(14, k).Value <> Nothing Then ' Первоначальная_База.[dataGridV2 столбец 14] -доп.хар-ки!
                                                            Dim arrayProvod2() As String = Первоначальная_База.DataGridView2(14, k).Value.ToString.Split("^")
                                                            For l As Integer = 0 To arrayProvod2.Length - 1
                                                                prov.Items.Add(arrayProvod2(l))
                                                            Next
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try

                                            ' The wire is added to the drop-down list when the
                                            ' catalogue lacks it, so the stored value can always
                                            ' be shown in the combo cell.
                                            If prov.Items.Contains(arrayX(((i * 3) + 1))) Then 'Если в dataGridV22 имеется проверяемый провод (из dataV2) (из предыдущего масс.ариф) - тогда FReadOnly=True и проводу присваивается свое значение
                                                Спецификация.DataGridView4(0, Спецификация.DataGridView4.RowCount - 1).Value = arrayX(((i * 3) + 1))
                                            Else
                                                prov.Items.Add(arrayX(((i * 3) + 1))) ' добавляется оригинальное значение
                                                Спецификация.DataGridView4(0, Спецификация.DataGridView4.RowCount - 1).Value = arrayX(((i * 3) + 1))
                                            End If
                                            ' ====================================
                                        Catch ex As Exception

                                        End Try

                                        Спецификация.DataGridView4(5, Спецификация.DataGridView4.RowCount - 1).Value = arrayX(((i * 3) + 2))
                                        Спецификация.DataGridView4(2, Спецификация.DataGridView4.RowCount - 1).Value = arrayX(((i * 3) + 3))
                                    Next
                                Else
                                    ' Later works are read by row position. Row i takes element i
                                    ' * 3 + 2 into column j + 5, so their triples must be in the
                                    ' same order as the first work's.
                                    For i As Integer = 0 To Спецификация.DataGridView4.RowCount - 1
                                        Спецификация.DataGridView4.Item(j + 5, i).Value = arrayX((i * 3) + 2) 'Знач 4строки (даже если провод устарел)
                                    Next
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If

                Спецификация.DataGridView4.CurrentCell = Nothing ' - убираем курсор
                Спецификация.DataGridView4.ClearSelection()

            Catch ex As Exception

            End Try

            Спецификация.KOFFizm = 0
            Спецификация.ShowDialog(Me)

            Спецификация.BAZADAN() ' для инициализации массива и кроме того для отмены изменений если пользователь нажал отмена 

        Catch ex As Exception

        End Try

    End Sub

End Class

' Checks every support block of the chosen line and collects its problems. Before the check, the
' handler needs a line name, linii no greater than 1, a FunCAD result other than 1, a Yes answer,
' and ToolStripComboBox1 not set to index 1. After MASSIVPAM(Namelinii), it walks DataGridView10
' row by row, filters rows through ToolStripComboBox6, and builds a list of messages in vstavki
' for each row. While checking, it also rewrites block attributes, which is why layer
' "Блок_атрибут" is unlocked and later locked again. Rows with messages go to Экспресс_проверка's
' grid, and the handler then empties DataGridView10 and closes Form4.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every block, including the nested ones, swallows its exceptions. A failure at any point
    ''' therefore ends the check with no message, and the last Try still closes Form4.
    ''' </summary>
    Private Sub ToolStripMenuItem58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem58.Click
        Try


            ' Exit Try leaves the outer Try, so control still reaches the final Form4.Close at the
            ' end of the handler.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", vbInformation + vbSystemModal, "Сообщение")
                Exit Try
            End If
            If linii > 1 Then
                MsgBox("Только для одной линии!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Try
            End If
            Dim viv As Integer = 0
            Form1.FunCAD(viv, Form1.AcadApp, Form1.Activdoc)
            ' Exit Sub returns straight away, so unlike the Exit Try exits, this path skips the
            ' final Form4.Close.
            If viv = 1 Then Exit Sub
            Dim Answer3 As MsgBoxResult
            Answer3 = MsgBox("Вы уверены, что хотите ПРОВЕРИТЬ линию???", vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение")
            ' With vbYesNoCancel, only Yes lets the check go ahead; No and Cancel both leave
            ' through Exit Try.
            If Answer3 = vbNo Or Answer3 = vbCancel Or Answer3 = vbAbort Or Answer3 = vbIgnore Then Exit Try
            ' The previous run's results are cleared and their form closed before anything new is
            ' added, so the results grid holds only this run's rows. Errors here are ignored.
            Try
                Экспресс_проверка.DataGridView1.Rows.Clear()
                Экспресс_проверка.Close()
            Catch ex As Exception
            End Try
            ' This refusal comes after the old results were already cleared, so choosing index 1
            ' also discards the previous report.
            If ToolStripComboBox1.SelectedIndex = 1 Then
                MsgBox("Проверка для полной трассы!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Try
            End If

            Dim kolvoopvkl As Integer = 0
            ' massrasstoyania and massiv_xy take the point arrays from columns 11 and 12 of each
            ' row, which the orientation step uses.
            Dim massrasstoyania(2) As Double, massiv_xy(2) As Double
            Dim xmin As Double = 1000000000, xmax As Double = -100000000
            Dim ymin As Double = 1000000000, ymax As Double = -100000000
            Try '------------------------------------------------------------------------------------------------------------------------------ПОИСК И ОБРАБОТКА ВСЕХ ОПОР
                Dim masopori As Integer = 0
                Dim vivod As String = ""
                Dim kolvoopor As Integer = 0
                Dim kakoi_attr As String = ""
                ' The call is made before DataGridView10 is read, and the loop below works only on
                ' the rows present after it returns.
                MASSIVPAM(Namelinii)
                Dim imyiduopori As String = ""
                Dim kk As String = ""
                ' ost is set to 1 when the "Блок_атрибут" layer is unlocked for the first 2023
                ' block. The layer is then locked again once, after the loop.
                Dim ost As Integer = 0

                If Me.DataGridView10.RowCount <> 0 Then
                    ' The progress bar advances once per row, filtered or not. ToolStripComboBox6
                    ' index 1 drops branch rows, index 2 keeps only branch rows, and any other
                    ' index keeps every row. 2023 blocks are judged by column 6 equal to
                    ' "Абонентское ответвление", and Нилед blocks by column 2 equal to "Отв. №".
                    For j = 0 To DataGridView10.RowCount - 1
                        Form4.ProgressBar1.PerformStep()
                        Dim proverka As Integer = 1
                        If DataGridView10(0, j).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                            If ToolStripComboBox6.SelectedIndex = 1 Then
                                If DataGridView10(6, j).Value = "Абонентское ответвление" Then
                                    proverka = 0
                                End If
                            End If
                            If ToolStripComboBox6.SelectedIndex = 2 Then
                                If DataGridView10(6, j).Value <> "Абонентское ответвление" Then
                                    proverka = 0
                                End If
                            End If
                        End If
                        If DataGridView10(0, j).Tag = "Блок_Опора_Нилед" Then
                            If ToolStripComboBox6.SelectedIndex = 1 Then
                                If DataGridView10(2, j).Value = "Отв. №" Then
                                    proverka = 0
                                End If
                            End If
                            If ToolStripComboBox6.SelectedIndex = 2 Then
                                If DataGridView10(2, j).Value <> "Отв. №" Then
                                    proverka = 0
                                End If
                            End If
                        End If
                        ' A row is checked only when it passed the filter. A filtered-out row is
                        ' still compared against in the duplicate-number checks, because that
                        ' inner loop walks every row.
                        If proverka = 1 Then
                            Dim vstavki As String = ""
                            If DataGridView10(0, j).Tag = "Блок_Опора_Нилед" Then

                                ' Column 17 holds the block's attribute array and column 1 holds
                                ' the coord object. Both are used late-bound, and the index-based
                                ' accesses below depend on their layout.
                                Dim blk_attr As Object = DataGridView10(17, j).Value
                                Dim coord As Object = DataGridView10(1, j).Value
                                Try
                                    ' Removes the "%%U" marker from the second attribute's text.
                                    ' If the attribute is missing, the exception is ignored and
                                    ' the remaining checks still run.
                                    blk_attr(1).TextString = blk_attr(1).TextString.ToString.Replace("%%U", "")
                                Catch ex As Exception
                                End Try
                                Try
                                    Form1.FunLvinoska(blk_attr, coord, "", 1, "")
                                Catch ex As Exception
                                End Try
                                ' Row j gets one message for each other row with the same number
                                ' in column 3. For example, three rows numbered 5 give each of
                                ' them two identical duplicate lines.
                                If DataGridView10(3, j).Value <> "-//-" Then
                                    For i As Integer = 0 To DataGridView10.RowCount - 1
                                        If j <> i Then
                                            If DataGridView10(3, j).Value = DataGridView10(3, i).Value Then
                                                If vstavki = "" Then
                                                    vstavki = "- Такой номер опоры уже есть!!"
                                                Else
                                                    vstavki += vbNewLine & "- Такой номер опоры уже есть!!"
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                                ' "-//-" is left out of the duplicate comparison above, and
                                ' instead it produces its own message here.
                                If DataGridView10(3, j).Value = "-//-" Then
                                    If vstavki = "" Then
                                        vstavki = "- Некорректный номер!"
                                    Else
                                        vstavki += vbNewLine & "- Некорректный номер!"
                                    End If
                                End If
                                ' Column 4 is compared with column 5, and any difference adds the
                                ' layer message.
                                If DataGridView10(4, j).Value <> DataGridView10(5, j).Value Then
                                    If vstavki = "" Then
                                        vstavki = "- Слой не соответствует имени линии!"
                                    Else
                                        vstavki += vbNewLine & "- Слой не соответствует имени линии!"
                                    End If
                                End If
                                ' The first message is stored bare, and later ones are appended on
                                ' a new line. Some checks join with vbNewLine and others with
                                ' vbCr, so one row's text can mix both separators.
                                If DataGridView10(9, j).Value = "" Then
                                    If vstavki = "" Then
                                        vstavki = "- Отсутствует марка провода!"
                                    Else
                                        vstavki += vbCr + "- Отсутствует марка провода!"
                                    End If
                                End If
                                ' DISTANCE is a column index constant. It also serves as an
                                ' attribute index further down.
                                If DataGridView10(DISTANCE, j).Value = "" Then
                                    If vstavki = "" Then
                                        vstavki = "- Отсутствует марка опоры!"
                                    Else
                                        vstavki += vbCr + "- Отсутствует марка опоры!"
                                    End If
                                End If
                                If DataGridView10(8, j).Value = "" Then
                                    If vstavki = "" Then
                                        vstavki = "- Отсутствует типовой проект!"
                                    Else
                                        vstavki += vbCr + "- Отсутствует типовой проект!"
                                    End If
                                End If

                                ' The DISTANCE column value and the column 8 value must appear
                                ' together in one row of Первоначальная_База.DataGridView3, in
                                ' columns 1 and 11. VB's And evaluates all three conditions, and
                                ' the pairing is tested only when both values are filled and the
                                ' number is not "-//-".
                                If DataGridView10(8, j).Value <> "" And DataGridView10(DISTANCE, j).Value <> "" And DataGridView10(3, j).Value <> "-//-" Then
                                    Dim proverka_marki As Integer = 0
                                    For jjj As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        If Первоначальная_База.DataGridView3(1, jjj).Value = DataGridView10(DISTANCE, j).Value And Первоначальная_База.DataGridView3(11, jjj).Value = DataGridView10(8, j).Value Then
                                            proverka_marki = 1
                                            Exit For
                                        End If
                                    Next
                                    If proverka_marki = 0 Then
                                        If vstavki = "" Then
                                            vstavki = "- Марка опоры не принадлежит данному типовому!"
                                        Else
                                            vstavki += vbCr + "- Марка опоры не принадлежит данному типовому!"
                                        End If
                                    End If
                                End If

                                Try
                                    ' The branch label is rebuilt only when column 6 is one of the
                                    ' two listed values, column 7 is "Ответвительная линия", and
                                    ' the second attribute already contains "Отв.".
                                    If DataGridView10(6, j).Value = "3. Ответвление" Or DataGridView10(6, j).Value = "6. Ответвление (без выноски провода)" Then
                                        If DataGridView10(7, j).Value = "Ответвительная линия" Then
                                            '--------------------------------------------------------
                                            If blk_attr(1).TextString.ToString.Contains("Отв.") = True Then

                                                ' Reloads the block through the handle text in
                                                ' column 0 and reads its "KVL_proekt" XData. Element
                                                ' 1 of the data array is read as another block's
                                                ' handle, and "0" or an empty value means there is
                                                ' no linked block.
                                                Dim _SourceBlock2 As Object = Form1.Activdoc.HandleToObject(DataGridView10(0, j).Value)
                                                Dim _SourceBlockAtt2 As Object = Nothing
                                                Dim _SourceBlockVidim As Object = Nothing
                                                _SourceBlock2.GetXData("KVL_proekt", _SourceBlockVidim, _SourceBlockAtt2)
                                                If _SourceBlockAtt2(1) <> "0" And _SourceBlockAtt2(1) <> "" Then
                                                    Dim _SBlockAtt2 As Object = Form1.Activdoc.HandleToObject(_SourceBlockAtt2(1))
                                                    Dim el_t_empty As Object = DataGridView10(11, j).Value
                                                    Dim el_t_vstavleniy As Object = _SBlockAtt2.Insertionpoint

                                                    ' The linked block's insertion point must lie within
                                                    ' 1 drawing unit of the column 11 point in both X
                                                    ' and Y. For example, (100.4, 50.0) against (100.9,
                                                    ' 50.7) differs by 0.5 and 0.7, so the match holds.
                                                    If Math.Abs(el_t_empty(0) - el_t_vstavleniy(0)) < 1 And Math.Abs(el_t_empty(1) - el_t_vstavleniy(1)) < 1 Then

                                                        Dim attrOST As Object = _SBlockAtt2.GetAttributes
                                                        Dim textost As String
                                                        ' The linked block's second attribute is expected to
                                                        ' contain a "\P" paragraph break. Without one, the
                                                        ' Remove two lines down receives index -1 and
                                                        ' throws, and the outer Catch skips the rest of the
                                                        ' branch step for this row.
                                                        textost = attrOST(1).TextString

                                                        ' dopizm_ost keeps everything after the first "\P".
                                                        ' It is compared later with the DISTANCE column.
                                                        Dim dopizm_ost As String = textost.Remove(0, textost.IndexOf("\P") + 2)

                                                        ' Keeps only the part before "\P" and strips "{\L"
                                                        ' and "}". For example, "{\LОтв. №12}\PABC" gives
                                                        ' textost "Отв. №12" and dopizm_ost "ABC".
                                                        textost = textost.Remove(textost.IndexOf("\P"), textost.Length - textost.IndexOf("\P")).Replace("{\L", "").Replace("}", "")

                                                        Try
                                                            ' This strips each "\W…" width code up to the next
                                                            ' ";" (or "}"). Without either, the loop stops with
                                                            ' the text as it is.
                                                            Do While textost.Contains("\W") = True
                                                                ' For example, "A\W0.8;B" loses "\W0.8;" and becomes
                                                                ' "AB", because the Remove length i2 - i1 + 1
                                                                ' includes the terminator.
                                                                Dim i1 As Integer = textost.IndexOf("\W")
                                                                Dim i2 As Integer
                                                                If textost.IndexOf(";", i1) >= 0 Then
                                                                    i2 = textost.IndexOf(";", i1)
                                                                Else
                                                                    i2 = textost.IndexOf("}", i1)
                                                                End If
                                                                If i2 < 0 Then Exit Do
                                                                textost = textost.Remove(i1, i2 - i1 + 1)
                                                            Loop
                                                        Catch ex As Exception
                                                        End Try

                                                        Dim text2 As String = ""
                                                        Try

                                                            ' When the text has exactly one run of digits, text2
                                                            ' is that run. Otherwise text2 is the tail of
                                                            ' textost starting at the first run: "Отв. №12"
                                                            ' gives "12", and "Отв. №3-7" gives "3-7". With no
                                                            ' digits at all, MatchesIndexes(0) throws and text2
                                                            ' stays empty.
                                                            Dim MatchesIndexes As String() = (From M As Match In Regex.Matches(textost, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()

                                                            If MatchesIndexes.Length = 1 Then
                                                                text2 = MatchesIndexes(0)
                                                            Else
                                                                text2 = textost.Substring(textost.IndexOf(MatchesIndexes(0)), textost.Length - textost.IndexOf(MatchesIndexes(0)))
                                                            End If
                                                        Catch ex As Exception
                                                        End Try

                                                        ' From here on the current block's own second
                                                        ' attribute is used, not the linked block's.
                                                        kakoi_attr = blk_attr(1).TextString

                                                        ' The head of the block's own label is stripped the
                                                        ' same way as the linked text. Its last digit run
                                                        ' becomes the second number of the new label.
                                                        Dim text3 As String = kakoi_attr.Remove(kakoi_attr.IndexOf("\P"), kakoi_attr.Length - kakoi_attr.IndexOf("\P")).Replace("{\L", "").Replace("}", "")

                                                        Dim MatchesIndexes2 As String() = (From M As Match In Regex.Matches(text3, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()

                                                        ' text4 keeps the current label's text after the
                                                        ' first "\P", so the rebuild leaves that second
                                                        ' paragraph unchanged.
                                                        Dim text4 As String = blk_attr(1).TextString.ToString.Remove(0, (blk_attr(1).TextString.ToString.IndexOf("\P") + 2))

                                                        ' With text2 "12" and an own label of "{\LОп.
                                                        ' 5}\PXYZ", the new text is "{\LОтв. №12-5}\PXYZ".
                                                        ' Update then redraws the edited block.
                                                        blk_attr(1).TextString = "{\LОтв. №" + text2 + "-" + MatchesIndexes2(MatchesIndexes2.Length - 1) + "}\P" + text4
                                                        _SourceBlock2.Update()

                                                        ' The DISTANCE column of this row must equal the
                                                        ' second paragraph of the linked block's label,
                                                        ' otherwise the branch message is added.
                                                        If DataGridView10(DISTANCE, j).Value <> dopizm_ost Then
                                                            If vstavki = "" Then
                                                                vstavki = "- Ответвление не соответствует марке опоры!"
                                                            Else
                                                                vstavki += vbCr + "- Ответвление не соответствует марке опоры!"
                                                            End If
                                                        End If
                                                    End If

                                                End If

                                                Try
                                                    ' The attribute is picked by the DISTANCE constant,
                                                    ' the same index used as a grid column above. If
                                                    ' that index does not exist, the exception skips
                                                    ' only this wire/load check.
                                                    Dim strOST As String = blk_attr(DISTANCE).TextString
                                                    ' Only the first row whose column 1 equals column 8
                                                    ' decides the result. The wire/load check is skipped
                                                    ' when that row's column 3 is "ВЛН 0,4кВ". "1ф."
                                                    ' with "TELREVAN-4 4" and "3ф." with "TELREVAN-4 2" are
                                                    ' flagged.
                                                    For jjj As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                        If DataGridView10(8, j).Value = Первоначальная_База.DataGridView1(1, jjj).Value Then
                                                            If Первоначальная_База.DataGridView1(3, jjj).Value <> "ВЛН 0,4кВ" Then
                                                                If strOST.Contains("1ф.") Then
                                                                    If DataGridView10(9, j).Value.ToString.Contains("TELREVAN-4 4") Then
                                                                        If vstavki = "" Then
                                                                            vstavki = "- Марка провода не соответствует выбранной нагрузке!"
                                                                        Else
                                                                            vstavki += vbCr + "- Марка провода не соответствует выбранной нагрузке!"
                                                                        End If
                                                                    End If
                                                                End If
                                                                If strOST.Contains("3ф.") Then
                                                                    If DataGridView10(9, j).Value.ToString.Contains("TELREVAN-4 2") Then
                                                                        If vstavki = "" Then
                                                                            vstavki = "- Марка провода не соответствует выбранной нагрузке!"
                                                                        Else
                                                                            vstavki += vbCr + "- Марка провода не соответствует выбранной нагрузке!"
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try

                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            ' A row's Tag matches at most one of the two block names, so each row
                            ' passes through one branch at most.
                            If DataGridView10(0, j).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                Dim blk_attr As Object = DataGridView10(17, j).Value
                                Dim coord As Object = DataGridView10(1, j).Value
                                ' The layer is unlocked only once, on the first 2023 row, before
                                ' any of its attributes are written. It is locked again after the
                                ' loop.
                                If ost = 0 Then
                                    Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                                    ost = 1
                                End If
                                Try
                                    ' After these lines, attributes 0, 2 and 8 hold the same text
                                    ' as attribute 1 with "%%U" removed. If an index is missing,
                                    ' the assignments after it in this block are not made.
                                    blk_attr(0).TextString = blk_attr(1).TextString.ToString.Replace("%%U", "")
                                    blk_attr(1).TextString = blk_attr(1).TextString.ToString.Replace("%%U", "")
                                    blk_attr(2).TextString = blk_attr(1).TextString.ToString.Replace("%%U", "")
                                    blk_attr(8).TextString = blk_attr(1).TextString.ToString.Replace("%%U", "")
                                Catch ex As Exception
                                End Try
                                Try

                                    ' The column 39 value must contain "(выноска)" before
                                    ' FunLvinoska2023 is called. If the value is not text, the
                                    ' exception is ignored.
                                    If DataGridView10(39, j).Value.Contains("(выноска)") = True Then
                                        Form1.FunLvinoska2023(blk_attr, coord, "", 1, "")
                                    End If

                                Catch ex As Exception
                                End Try
                                '-----------------------------------------------------------------------------------ОРИЕНТАЦИЯ
                                Try
                                    ' The angle is that of the segment from the column 12 point to
                                    ' the column 11 point. On NanoCAD, a temporary model-space
                                    ' line is drawn, its Angle read and the line deleted. If that
                                    ' fails, angle stays 0.
                                    massrasstoyania = DataGridView10(11, j).Value
                                    massiv_xy = DataGridView10(12, j).Value
                                    Dim angle As Double = 0.0
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Try
                                            Dim line As Object = Form1.Activdoc.ModelSpace.AddLine(massiv_xy, massrasstoyania)
                                            angle = line.Angle
                                            line.delete()
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        angle = Form1.Activdoc.Utility.AngleFromXAxis(massiv_xy, massrasstoyania)
                                    End If
                                    ' Attributes 2 and 7 are turned to the segment angle, and
                                    ' angles in (π/2, 3π/2] are turned back by π. For example, 2.5
                                    ' rad becomes about -0.64 rad.
                                    blk_attr(2).Rotation = angle
                                    blk_attr(7).Rotation = angle
                                    If angle > (Math.PI / 2) And angle <= ((3 * Math.PI) / 2) Then
                                        blk_attr(2).Rotation -= Math.PI
                                        blk_attr(7).Rotation -= Math.PI
                                    End If
                                Catch ex As Exception
                                End Try
                                '-----------------------------------------------------------------------------------------------------
                                Try
                                    ' Element 60 of coord is set to 0 when element 54 is positive
                                    ' and to 1 otherwise, including when element 54 is zero. Each
                                    ' value is written as a Short.
                                    If coord(54).value > 0 Then
                                        coord(60).value = CShort(0)
                                    Else
                                        coord(60).value = CShort(1)
                                    End If
                                Catch ex As Exception
                                End Try
                                '-------------------------------------------------------------------
                                If DataGridView10(3, j).Value <> "-//-" Then
                                    ' This is the same duplicate check as for the Нилед blocks.
                                    ' Rows of both block kinds are compared by column 3 alone.
                                    For i As Integer = 0 To DataGridView10.RowCount - 1
                                        If j <> i Then
                                            If DataGridView10(3, j).Value = DataGridView10(3, i).Value Then
                                                If vstavki = "" Then
                                                    vstavki = "- Такой номер опоры уже есть!!"
                                                Else
                                                    vstavki += vbNewLine & "- Такой номер опоры уже есть!!"
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                                If DataGridView10(3, j).Value = "-//-" Then
                                    If vstavki = "" Then
                                        vstavki = "- Некорректный номер!"
                                    Else
                                        vstavki += vbNewLine & "- Некорректный номер!"
                                    End If
                                End If
                                If DataGridView10(4, j).Value <> DataGridView10(5, j).Value Then
                                    If vstavki = "" Then
                                        vstavki = "- Слой не соответствует имени линии!"
                                    Else
                                        vstavki += vbNewLine & "- Слой не соответствует имени линии!"
                                    End If
                                End If
                                If DataGridView10(9, j).Value = "" Then
                                    If vstavki = "" Then
                                        vstavki = "- Отсутствует марка провода!"
                                    Else
                                        vstavki += vbCr + "- Отсутствует марка провода!"
                                    End If
                                End If
                                If DataGridView10(DISTANCE, j).Value = "" Then
                                    If vstavki = "" Then
                                        vstavki = "- Отсутствует марка опоры!"
                                    Else
                                        vstavki += vbCr + "- Отсутствует марка опоры!"
                                    End If
                                End If
                                If DataGridView10(8, j).Value = "" Then
                                    If vstavki = "" Then
                                        vstavki = "- Отсутствует типовой проект!"
                                    Else
                                        vstavki += vbCr + "- Отсутствует типовой проект!"
                                    End If
                                End If

                                ' This is the same support/type pairing rule against
                                ' Первоначальная_База.DataGridView3 as for the Нилед blocks.
                                If DataGridView10(8, j).Value <> "" And DataGridView10(DISTANCE, j).Value <> "" And DataGridView10(3, j).Value <> "-//-" Then
                                    Dim proverka_marki As Integer = 0
                                    For jjj As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        If Первоначальная_База.DataGridView3(1, jjj).Value = DataGridView10(DISTANCE, j).Value And Первоначальная_База.DataGridView3(11, jjj).Value = DataGridView10(8, j).Value Then
                                            proverka_marki = 1
                                            Exit For
                                        End If
                                    Next
                                    If proverka_marki = 0 Then
                                        If vstavki = "" Then
                                            vstavki = "- Марка опоры не принадлежит данному типовому!"
                                        Else
                                            vstavki += vbCr + "- Марка опоры не принадлежит данному типовому!"
                                        End If
                                    End If
                                End If

                                Try
                                    ' The block is resolved again by the handle text in column 0.
                                    ' If the Handle it reports differs from that text, slot 501 of
                                    ' Form1's block data is refilled, its column 8 is given the
                                    ' new handle, and the data is passed to SOHRAN2023 before the
                                    ' block is updated.
                                    Dim SourceBlock1 As Object = Form1.Activdoc.HandleToObject(DataGridView10(0, j).Value)
                                    Dim handleStr As String = SourceBlock1.Handle
                                    If handleStr <> DataGridView10(0, j).Value Then
                                        Form1.InfoBLOCK2023(SourceBlock1, 501)
                                        Form1.masBLOCK2023(501, 8) = handleStr
                                        Form1.SOHRAN2023(SourceBlock1, 501)
                                    End If
                                    SourceBlock1.Update()
                                Catch ex As Exception
                                End Try
                            End If

                            ' A result row is added only when at least one message exists. It
                            ' carries the support number in column 0, the block handle in that
                            ' cell's Tag, and the joined messages in column 1.
                            If vstavki <> "" Then
                                Экспресс_проверка.DataGridView1.Rows.Add()
                                Экспресс_проверка.DataGridView1(0, Экспресс_проверка.DataGridView1.RowCount - 1).Value = DataGridView10(3, j).Value
                                Экспресс_проверка.DataGridView1(0, Экспресс_проверка.DataGridView1.RowCount - 1).Tag = DataGridView10(0, j).Value
                                Экспресс_проверка.DataGridView1(1, Экспресс_проверка.DataGridView1.RowCount - 1).Value = vstavki
                                Экспресс_проверка.DataGridView1.CurrentCell = Nothing
                                Экспресс_проверка.DataGridView1.ClearSelection()
                            End If
                            ' kolvoopor becomes 1 for any row that passed the filter, even a row
                            ' with no problems. It therefore means at least one checked row, not
                            ' at least one error.
                            kolvoopor = 1
                        End If
                    Next

                End If

                ' The layer is locked again only if this run unlocked it. A failure here is
                ' ignored.
                If ost = 1 Then
                    Try
                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                    Catch ex As Exception
                    End Try
                End If

                ' When the grid is empty or every row was filtered out, the "line not found"
                ' message is shown and no results form opens.
                If kolvoopor = 0 Then
                    MsgBox("НЕ обнаружена линия: " & Namelinii, vbInformation + vbSystemModal, "Сообщение")
                Else
                    kolvoopvkl = 1
                End If
                ' DataGridView10 is emptied on every path that reaches this line. The next run
                ' therefore depends on the grid being filled again before the loop.
                DataGridView10.RowCount = 0
                ' The bar is pushed to its maximum before Form4 closes. The further PerformStep
                ' calls leave the value at the maximum.
                Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                If kolvoopvkl = 1 Then
                    For i As Integer = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next
                    Try
                        Form4.Close()
                    Catch ex As Exception
                    End Try
                    ' The CAD application is refreshed so the attribute, rotation and label edits
                    ' made in the loop become visible.
                    Form1.AcadApp.Update()
                    ' An empty results grid means no row produced a message. Otherwise ShowDialog
                    ' blocks the handler until the user closes the results form.
                    If Экспресс_проверка.DataGridView1.RowCount = 0 Then
                        MsgBox("Ошибок НЕТ!!!", vbInformation + vbSystemModal, "Сообщение")
                    Else
                        Экспресс_проверка.Text = "Проверка линии: " & Namelinii
                        Экспресс_проверка.ShowDialog()
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' This runs after every exit of the outer Try, including the early Exit Try returns, and
        ' its own failure is ignored.
        Try
            Form4.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class

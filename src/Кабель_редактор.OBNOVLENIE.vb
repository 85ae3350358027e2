' Refreshes one row of DataGridView1 from the CAD block whose handle is stored in column 0 of that
' row. It first checks that the grid has rows and attaches to the running AutoCAD or NanoCAD
' instance chosen by Кабель_основная.progIDstr. It then activates Activdoc and, when Obnkof is 0,
' asks the user to confirm. It resolves the handle to a block and, by the block's effective name,
' copies attributes, dynamic block properties, layer and computed start and end coordinates into
' fixed grid columns, adds tooltips, feeds ComboBox2 and colours the row. A handle that no longer
' resolves marks cell 0 black, which can remove the row, and a toast reports either outcome.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Кабель_редактор
    Inherits Form


#Region "Обновление данных выбраной строки с чертежа"
    'Обновления строки данных выбраного элемента с чертежа
    Public Sub OBNOVLENIE(ByRef i As Integer)

        ' koff stays 1 for the whole run; every early exit jumps to label 10, which sets it back
        ' to 0, so no path leaves it at 1.
        koff = 1
        ' FLAG, t1 and the IN1 array only matter on some paths: IN1 is filled only in the pipe
        ' branch, while UG1 holds the end point for lines, couplings and closed crossings but the
        ' start point for pipes.
        Dim FLAG As Integer = 0
        ' er counts handle lookups that failed; it decides which toast is shown at the end.
        Dim er As Integer = 0 'флаг удаления
        Dim bt1 As String = ""
        Dim t1 As Integer = 0
        Dim bt2 As String = ""


        Dim IN1(2) As Double
        Dim UG1(2) As Double


        Try
            ' An empty grid means no file is loaded, so there is no row i to refresh and the
            ' routine exits through label 10.
            If (DataGridView1.Rows.Count = 0) Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 10
            End If
        Catch ex As Exception
        End Try

        ' GetActiveObject attaches to an already running instance and throws if none is registered
        ' under the ProgID, which is reported as the CAD program not running.
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 10
            End Try
            Try
                ' IsQuiescent is False while AutoCAD is busy, for example during a command, and
                ' the block cannot be read then; a failure of the check itself is ignored and the
                ' run continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 10
                End If
            Catch ex As Exception
            End Try
        End If
        ' For NanoCAD only the attach is checked; no busy-state test is made.
        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 10
            End Try
        End If
        'Попытка сделать документ активным
        Try
            ' Activate fails when the drawing has been closed; the message takes the file name
            ' from the form caption by removing its fixed prefix.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 10
        End Try


        ' The confirmation is asked only when Obnkof is 0; any other value refreshes without
        ' asking. Only Yes continues.
        If Obnkof = 0 Then
            'Сообщение
            Dim MSG = "Вы уверены, что хотите" & vbCr & "обновить элемент трассы??"
            Dim style As MsgBoxStyle
            Dim response As MsgBoxResult
            style = MsgBoxStyle.YesNoCancel
            Dim cp = "Сообщение"
            response = MsgBox(MSG, style + MsgBoxStyle.Question + TopMostMsg, cp)
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or
                            response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                GoTo 10
            End If
        End If


        Try

            Dim blok As Object = Nothing
            Dim atts As Object
            Dim dynProps As Object
            Dim points As Object
            Dim bloks As Object = Nothing
            Dim bl1 As String
            Dim bl2 As String

            ' The progress bar advances one step per call, whether or not the element is found.
            ToolStripProgressBar1.PerformStep()

            t1 = i

            Try
                'Делаем обертку попытки найти обновляемый элемент
                'Выбираем блок установленный из программы
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        ' The busy check is repeated just before the drawing is read, because
                        ' AutoCAD may have become busy while the confirmation box was open.
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 10
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' HandleToObject throws when the handle in column 0 no longer exists in the
                ' drawing; the Catch below turns that into the deleted state.
                blok = Activdoc.HandleToObject(DataGridView1.Item(0, i).Value)
            Catch ex As Exception
                'Если элемент не найден обновляем ячейки не найденного элемента
                DataGridView1.Item(0, i).Style.BackColor = Color.Black
                er += 1
                GoTo 9
            End Try

            ' The attribute and dynamic-property collections are read by fixed index below, so
            ' each branch depends on the block definition keeping that attribute and property
            ' order.
            atts = blok.GetAttributes
            dynProps = blok.GetDynamicBlockProperties
            points = blok.Insertionpoint
            ' bloks is the same block object; the pipe branch reads the layer through it.
            bloks = blok


            'Линии связи и трубы
            If blok.EffectiveName = "Кабельная линия" Or blok.EffectiveName = "Муфта" Or blok.EffectiveName = "ГНБ" Then
                ' This Try covers cable lines, couplings and closed crossings; any exception
                ' inside skips the rest of the field filling, but the row colouring below still
                ' runs using whatever column 6 holds.
                Try
                    ' The first attribute holds the element label; its first run of digits splits
                    ' it into a prefix for column 2 and a numbered part for column 3.
                    bt1 = atts(0).TextString
                    Dim pattern As String = bt1
                    ' Each regex match's whole text (group 0) is collected in order; with no digit
                    ' in the label results is empty and results(0) throws, which the enclosing Try
                    ' absorbs.
                    Dim results As String() = Regex.Matches(pattern, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(M) DirectCast(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                    If results(0) = "" Then GoTo 6
                    ' The handle is written back from the block itself, keeping column 0 in step
                    ' with the drawing.
                    DataGridView1.Item(0, i).Value = blok.Handle
                    Try
                        ' Example: label "КЛ12" gives results(0) = "12", IndexOf = 2, column 2 =
                        ' "КЛ" and column 3 = "12". For "12А" the prefix is empty, so column 3
                        ' gets the whole label.
                        DataGridView1.Item(2, i).Value = bt1.Substring(0, bt1.IndexOf(results(0)))
                        If DataGridView1.Item(2, i).Value <> "" Then
                            DataGridView1.Item(3, i).Value = bt1.Substring(bt1.IndexOf(results(0)))
                        Else
                            DataGridView1.Item(3, i).Value = bt1
                        End If
                        'ToolTip
                        DataGridView1.Item(2, i).ToolTipText = "На трассе: " + DataGridView1.Item(2, i).Value
                        DataGridView1.Item(3, i).ToolTipText = "На трассе: " + DataGridView1.Item(3, i).Value

                    Catch ex As Exception
                    End Try
                    DataGridView1.Item(4, i).Value = blok.Layer
                    'ToolTip
                    DataGridView1.Item(4, i).ToolTipText = "На трассе: " + DataGridView1.Item(4, i).Value

                    ' Columns 5 and 7 are not read from the drawing; their tooltips are set to
                    ' "Соответствует!!!" on each refresh of these block types.
                    DataGridView1.Item(5, i).ToolTipText = "Соответствует!!!"
                    DataGridView1.Item(7, i).ToolTipText = "Соответствует!!!"


                    ' Линии
                    If blok.EffectiveName = "Кабельная линия" Then
                        ' Тип элемента трассы
                        DataGridView1.Item(6, i).Value = blok.EffectiveName
                        'Размеры
                        DataGridView1.Item(8, i).Value = Format(dynProps(3).value, "0.00").Replace(".", ",")
                        'Полочка
                        DataGridView1.Item(9, i).Value = atts(1).TextString
                        'ToolTip
                        DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value
                        'Высоты
                        If atts(3).TextString = "Z" Then
                            ' The letter "Z" in the height attribute stands for an empty value and
                            ' is shown as an empty cell.
                            DataGridView1.Item(10, i).Value = ""
                        Else
                            DataGridView1.Item(10, i).Value = atts(3).TextString
                        End If
                        'ToolTip
                        DataGridView1.Item(10, i).ToolTipText = "На трассе: " + DataGridView1.Item(10, i).Value
                        If atts(4).TextString = "Z" Then
                            DataGridView1.Item(11, i).Value = ""
                        Else
                            DataGridView1.Item(11, i).Value = atts(4).TextString
                        End If
                        'ToolTip
                        DataGridView1.Item(11, i).ToolTipText = "На трассе: " + DataGridView1.Item(11, i).Value
                        'Координаты
                        Dim point As Double()
                        point = blok.Insertionpoint
                        point(2) = 0
                        ' The end point is the insertion point moved by the length along the
                        ' angle, both taken from dynamic properties, with the angle in radians as
                        ' Math.Cos needs. Example: insertion (100, 50), length 10, angle 0 gives
                        ' end (110, 50).
                        UG1(0) = point(0) + ((dynProps(3).value) * Math.Cos(dynProps(4).value))
                        UG1(1) = point(1) + ((dynProps(3).value) * Math.Sin(dynProps(4).value))
                        UG1(2) = 0
                        ' Start and end coordinates are stored as "X; Y" text with four decimals;
                        ' Z was zeroed above and is not shown.
                        DataGridView1.Item(12, i).Value = Format(point(0), "0.0000") + "; " + Format(point(1), "0.0000")
                        DataGridView1.Item(13, i).Value = Format(UG1(0), "0.0000") + "; " + Format(UG1(1), "0.0000")
                        'Расчет характеристик для вязройство
                        Try
                            bl1 = ""
                            ' Column 17 gets nine "^"-separated fields: six dynamic property
                            ' values with decimal points turned into commas, then three flags
                            ' written as "1" when the property equals 1 and "0" otherwise. If any
                            ' read fails, column 17 keeps its previous value.
                            bl1 = CStr(dynProps(8).value) + "^" + CStr(dynProps(24).value).Replace(".", ",") + "^" + CStr(dynProps(26).value).Replace(".", ",")
                            bl1 = bl1 + "^" + CStr(dynProps(32).value).Replace(".", ",") + "^" + CStr(dynProps(13).value).Replace(".", ",") + "^" + CStr(dynProps(38).value).Replace(".", ",")
                            If dynProps(40).value = 1 Then
                                bl1 = bl1 + "^" + "1"
                            Else
                                bl1 = bl1 + "^" + "0"
                            End If
                            If dynProps(15).value = 1 Then
                                bl1 = bl1 + "^" + "1"
                            Else
                                bl1 = bl1 + "^" + "0"
                            End If
                            If dynProps(41).value = 1 Then
                                bl1 = bl1 + "^" + "1"
                            Else
                                bl1 = bl1 + "^" + "0"
                            End If
                            DataGridView1.Item(17, i).Value = bl1
                        Catch ex As Exception
                        End Try
                        'Если муфта
                        If DataGridView1.Item(17, i).Value.ToString.Contains("15) Точка") Then
                            DataGridView1.Item(8, i).Value = ""
                        End If
                        'ToolTip
                        DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value

                        'Доп. данные
                        bl1 = ""
                        bl2 = ""
                        ' Text after the first "#" goes to column 18 and text before it to column
                        ' 24. Example: "ab#c*1^d*2" gives column 18 = "c*1^d*2" and column 24 =
                        ' "ab"; with no "#", IndexOf is -1, Remove(0, 0) keeps the whole text in
                        ' column 18 and column 24 is empty.
                        bl1 = atts(5).TextString
                        bl1 = bl1.Remove(0, bl1.IndexOf("#") + 1)
                        If atts(5).TextString.ToString.Contains("#") Then
                            bl2 = atts(5).TextString.Substring(0, atts(5).TextString.IndexOf("#"))
                        Else
                            bl2 = ""
                        End If
                        DataGridView1.Item(18, i).Value = bl1
                        'ToolTip
                        DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                        DataGridView1.Item(24, i).Value = bl2
                        'ToolTip
                        DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value

                        'Заполнение ComboBox
                        Try
                            If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                                Dim listt As String()
                                ' Column 18 is a "^" list of "*"-joined items; the first part of
                                ' each item is added to ComboBox2 unless already present. Example:
                                ' "c*1^d*2" adds "c" and "d".
                                listt = DataGridView1.Item(18, i).Value.ToString.Split("^")
                                For p = 0 To listt.Length - 1
                                    Dim ls() As String
                                    ls = listt(p).Split("*")
                                    If Not ComboBox2.Items.Contains(ls(0)) Then
                                        ComboBox2.Items.Add(ls(0))
                                    End If
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        ' For cable lines column 14 is made read-only; this branch writes no value
                        ' into it.
                        DataGridView1.Item(14, i).ReadOnly = True

                    End If
                    'Муфты
                    If blok.EffectiveName = "Муфта" Then
                        'Тип
                        DataGridView1.Item(6, i).Value = blok.EffectiveName
                        'Размеры
                        DataGridView1.Item(8, i).Value = Format(dynProps(3).value, "0.00").Replace(".", ",")
                        'Полочка
                        DataGridView1.Item(9, i).Value = atts(1).TextString
                        'ToolTip
                        DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value
                        'Высота
                        If atts(3).TextString = "Z" Then
                            DataGridView1.Item(10, i).Value = ""
                        Else
                            DataGridView1.Item(10, i).Value = atts(3).TextString
                        End If
                        'ToolTip
                        DataGridView1.Item(10, i).ToolTipText = "На трассе: " + DataGridView1.Item(10, i).Value
                        If atts(4).TextString = "Z" Then
                            DataGridView1.Item(11, i).Value = ""
                        Else
                            DataGridView1.Item(11, i).Value = atts(4).TextString
                        End If
                        'ToolTip
                        DataGridView1.Item(11, i).ToolTipText = "На трассе: " + DataGridView1.Item(11, i).Value
                        'Координаты
                        Dim point As Double()
                        point = blok.Insertionpoint
                        point(2) = 0
                        ' Couplings use the same length and angle properties as cable lines for
                        ' the end point.
                        UG1(0) = point(0) + ((dynProps(3).value) * Math.Cos(dynProps(4).value))
                        UG1(1) = point(1) + ((dynProps(3).value) * Math.Sin(dynProps(4).value))
                        UG1(2) = 0
                        DataGridView1.Item(12, i).Value = Format(point(0), "0.0000") + "; " + Format(point(1), "0.0000")
                        DataGridView1.Item(13, i).Value = Format(UG1(0), "0.0000") + "; " + Format(UG1(1), "0.0000")
                        'Расчет характеристик для вязройство
                        Try
                            Dim bll1 As String = ""
                            ' The characteristics string has the same nine-field layout as for
                            ' cable lines, so code that reads column 17 can split both the same
                            ' way.
                            bll1 = CStr(dynProps(8).value) + "^" + CStr(dynProps(24).value).Replace(".", ",") + "^" + CStr(dynProps(26).value).Replace(".", ",")
                            bll1 = bll1 + "^" + CStr(dynProps(32).value).Replace(".", ",") + "^" + CStr(dynProps(13).value).Replace(".", ",") + "^" + CStr(dynProps(38).value).Replace(".", ",")
                            If dynProps(40).value = 1 Then
                                bll1 = bll1 + "^" + "1"
                            Else
                                bll1 = bll1 + "^" + "0"
                            End If
                            If dynProps(15).value = 1 Then
                                bll1 = bll1 + "^" + "1"
                            Else
                                bll1 = bll1 + "^" + "0"
                            End If
                            If dynProps(41).value = 1 Then
                                bll1 = bll1 + "^" + "1"
                            Else
                                bll1 = bll1 + "^" + "0"
                            End If
                            DataGridView1.Item(17, i).Value = bll1
                        Catch ex As Exception
                        End Try
                        'Если муфта
                        If DataGridView1.Item(17, i).Value.ToString.Contains("15) Точка") Then
                            DataGridView1.Item(8, i).Value = ""
                        End If
                        'ToolTip
                        DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value

                        'Доп. данные
                        Try
                            Dim bll1 As String = ""
                            Dim bll2 As String = ""
                            Dim bll3 As String = ""
                            ' For couplings the extra data comes from attribute 20 instead of
                            ' attribute 5, and the text before "#" is split further below.
                            bll1 = atts(20).TextString
                            bll1 = bll1.Remove(0, bll1.IndexOf("#") + 1)
                            If atts(20).TextString.ToString.Contains("#") Then
                                bll2 = atts(20).TextString.Substring(0, atts(20).TextString.IndexOf("#"))
                            Else
                                bll2 = ""
                            End If
                            ' The part before "#" is split on "^": the first item goes to column
                            ' 24 and the second to column 25. If there is no "^", column 25 is
                            ' left empty.
                            Dim listt() As String = bll2.Split("^")
                            ' Example: "X^Y#Z" gives column 18 = "Z", column 24 = "X" and column
                            ' 25 = "Y".
                            bll2 = listt(0)

                            bll3 = If(listt.Length > 1, listt(1), "")
                            DataGridView1.Item(18, i).Value = bll1
                            'ToolTip
                            DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                            DataGridView1.Item(24, i).Value = bll2
                            'ToolTip
                            DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value
                            DataGridView1.Item(25, i).Value = bll3
                            'ToolTip
                            DataGridView1.Item(25, i).ToolTipText = "На трассе: " + DataGridView1.Item(25, i).Value

                        Catch ex As Exception
                        End Try
                        'Заполнение ComboBox
                        Try
                            If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                                Dim listt As String()
                                listt = DataGridView1.Item(18, i).Value.ToString.Split("^")
                                For p = 0 To listt.Length - 1
                                    Dim ls() As String
                                    ls = listt(p).Split("*")
                                    If Not ComboBox2.Items.Contains(ls(0)) Then
                                        ComboBox2.Items.Add(ls(0))
                                    End If
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        ' The coupling's attribute 5 is shown in column 14 as it is, and the
                        ' tooltip repeats it.
                        DataGridView1.Item(14, i).Value = atts(5).TextString
                        'ToolTip
                        DataGridView1.Item(14, i).ToolTipText = "На трассе: " + DataGridView1.Item(14, i).Value
                        ' Attributes 6 to 17, twelve values, are joined with "^" into column 23 in
                        ' index order.
                        DataGridView1.Item(23, i).Value = atts(6).TextString + "^" + atts(7).TextString + "^" + atts(8).TextString + "^" + atts(9).TextString + "^" + atts(10).TextString + "^" + atts(11).TextString + "^" + atts(12).TextString + "^" + atts(13).TextString + "^" + atts(14).TextString + "^" + atts(15).TextString + "^" + atts(16).TextString + "^" + atts(17).TextString
                        ' The checkbox in column 15 is True only when dynamic property 58 is
                        ' exactly "С колодцем"; any other value gives False.
                        If dynProps(58).value = "С колодцем" Then
                            DataGridView1.Item(15, i).Value = True
                        Else
                            DataGridView1.Item(15, i).Value = False
                        End If
                        'ToolTip
                        If DataGridView1.Item(15, i).Value = True Then
                            DataGridView1.Item(15, i).ToolTipText = "На трассе: " + "C колодцем"
                        Else
                            DataGridView1.Item(15, i).ToolTipText = "На трассе: " + "Без колодца"
                        End If
                        'ToolTip
                        DataGridView1.Item(23, i).ToolTipText = "На трассе: " + DataGridView1.Item(23, i).Value

                    End If
                    'ГНБ
                    If blok.EffectiveName = "ГНБ" Then
                        'Тип
                        DataGridView1.Item(6, i).Value = "Закрытый переход"
                        'Размеры
                        DataGridView1.Item(8, i).Value = Format(dynProps(4).value, "0.00").Replace(".", ",")
                        'Полочка
                        DataGridView1.Item(9, i).Value = atts(1).TextString
                        'ToolTip
                        DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value
                        'Высота
                        If atts(3).TextString = "Z" Then
                            DataGridView1.Item(10, i).Value = ""
                        Else
                            DataGridView1.Item(10, i).Value = atts(3).TextString
                        End If
                        'ToolTip
                        DataGridView1.Item(10, i).ToolTipText = "На трассе: " + DataGridView1.Item(10, i).Value
                        If atts(4).TextString = "Z" Then
                            DataGridView1.Item(11, i).Value = ""
                        Else
                            DataGridView1.Item(11, i).Value = atts(4).TextString
                        End If
                        'ToolTip
                        DataGridView1.Item(11, i).ToolTipText = "На трассе: " + DataGridView1.Item(11, i).Value
                        'Координаты
                        Dim point As Double()
                        point = blok.Insertionpoint
                        point(2) = 0
                        UG1(0) = point(0) + ((dynProps(4).value) * Math.Cos(dynProps(5).value))
                        UG1(1) = point(1) + ((dynProps(4).value) * Math.Sin(dynProps(5).value))
                        UG1(2) = 0
                        DataGridView1.Item(12, i).Value = Format(point(0), "0.0000") + "; " + Format(point(1), "0.0000")
                        DataGridView1.Item(13, i).Value = Format(UG1(0), "0.0000") + "; " + Format(UG1(1), "0.0000")

                        'Расчет характеристик 
                        Try

                            Dim bll3 As String = ""
                            ' The first three fields are taken as they are; the next three are
                            ' multiplied by 1000 and rounded, e.g. 0.75 becomes "750".
                            bll3 = CStr(dynProps(13).value) + "^" + CStr(dynProps(32).value) + "^" + CStr(dynProps(34).value) 'Математика БЕЗ метров
                            bll3 = bll3 + "^" + CStr(Math.Round(dynProps(26).value * 1000)) + "^" + CStr(Math.Round(dynProps(28).value * 1000)) + "^" + CStr(Math.Round(dynProps(30).value * 1000))
                            DataGridView1.Item(17, i).Value = bll3
                        Catch ex As Exception
                        End Try
                        'ToolTip
                        DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value

                        'Доп. данные
                        Dim bll1 As String = ""
                        Dim bll2 As String = ""
                        ' Extra data for closed crossings comes from attribute 7 and is split on
                        ' "#" the same way as for cable lines.
                        bll1 = atts(7).TextString
                        bll1 = bll1.Remove(0, bll1.IndexOf("#") + 1)
                        If atts(7).TextString.ToString.Contains("#") Then
                            bll2 = atts(7).TextString.Substring(0, atts(7).TextString.IndexOf("#"))
                        Else
                            bll2 = ""
                        End If
                        DataGridView1.Item(18, i).Value = bll1
                        'ToolTip
                        DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                        DataGridView1.Item(24, i).Value = bll2
                        'ToolTip
                        DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value

                        'Заполнение ComboBox
                        Try
                            If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                                Dim listt As String()
                                listt = DataGridView1.Item(18, i).Value.ToString.Split("^")
                                For p = 0 To listt.Length - 1
                                    Dim ls() As String
                                    ls = listt(p).Split("*")
                                    If Not ComboBox2.Items.Contains(ls(0)) Then
                                        ComboBox2.Items.Add(ls(0))
                                    End If
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        ' For this variant column 14 comes from attribute 5 with the MText width
                        ' code "\W0.8000;" removed and paragraph breaks "\P" turned into line
                        ' breaks; other variants use attribute 6.
                        If dynProps(13).value = "7) Кривое ГНБ" Then
                            DataGridView1.Item(14, i).Value = atts(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbCrLf)
                        Else
                            DataGridView1.Item(14, i).Value = atts(6).TextString
                        End If
                        'ToolTip
                        DataGridView1.Item(14, i).ToolTipText = "На трассе: " + DataGridView1.Item(14, i).Value
                    End If

                Catch ex As Exception
                End Try
                Try
                    'Закртыый переход
                    If DataGridView1.Item(6, i).Value = "Закрытый переход" Then
                        For Each b As DataGridViewCell In DataGridView1.Rows(i).Cells
                            b.Style.BackColor = Color.Blue
                            b.Style.ForeColor = Color.White
                        Next
                    End If
                    'Муфта
                    If DataGridView1.Item(6, i).Value = "Муфта" Then
                        For Each b As DataGridViewCell In DataGridView1.Rows(i).Cells
                            b.Style.BackColor = Color.Red
                            b.Style.ForeColor = Color.White
                        Next
                    End If
                    'Кабельная линия
                    If DataGridView1.Item(6, i).Value = "Кабельная линия" Then
                        For Each b As DataGridViewCell In DataGridView1.Rows(i).Cells
                            b.Style.BackColor = Color.FromArgb(255, 192, 192)
                        Next
                    End If
                Catch ex As Exception
                End Try
6:
            End If
            'Обновление трубы
            If blok.EffectiveName = "Труба" Then

                ' UG1 is replaced by the insertion point array, so for pipes UG1 is the start and
                ' IN1 the end computed from properties 0 and 1.
                UG1 = blok.Insertionpoint

                ' The layer is written here, but column 2 and 3 values are left as they are for
                ' pipes.
                DataGridView1.Item(4, i).Value = bloks.Layer

                ' The pipe type comes from the text of dynamic property 5; a value outside the
                ' listed seven leaves column 6 unchanged.
                If dynProps(5).value = "1) На 1 ЛИНИЮ" Or dynProps(5).value = "2) На 2 ЛИНИИ" Or dynProps(5).value = "3) На 3 ЛИНИИ" Then
                    DataGridView1.Item(6, i).Value = "Трубный блок"
                End If
                If dynProps(5).value = "6) Под дорогой 1 Линия" Or dynProps(5).value = "7) Под дорогой 2 Линии" Or dynProps(5).value = "8) Под дорогой 3 Линии" Then
                    DataGridView1.Item(6, i).Value = "Труба под дорогой"
                End If
                If dynProps(5).value = "4) С футляром d710" Then
                    DataGridView1.Item(6, i).Value = "Труба с футляром"
                End If

                ' "%%C" is the AutoCAD control code for the diameter sign and is shown as "Ø".
                DataGridView1.Item(14, i).Value = atts(3).TextString.ToString.Replace("%%C", "Ø")
                DataGridView1.Item(8, i).Value = Format(dynProps(0).value, "0.00").Replace(".", ",")
                DataGridView1.Item(9, i).Value = atts(0).TextString
                'ToolTip
                DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value

                'Координаты
                UG1(2) = 0
                ' End point = start + length × (cos, sin) of the angle; e.g. start (0, 0), length
                ' 5, angle 0 gives (5, 0).
                IN1(0) = UG1(0) + ((dynProps(0).value) * Math.Cos(dynProps(1).value))
                IN1(1) = UG1(1) + ((dynProps(0).value) * Math.Sin(dynProps(1).value))
                IN1(2) = 0
                DataGridView1.Item(12, i).Value = Format(UG1(0), "0.0000") + "; " + Format(UG1(1), "0.0000")
                DataGridView1.Item(13, i).Value = Format(IN1(0), "0.0000") + "; " + Format(IN1(1), "0.0000")

                'Доп. данные
                bt1 = ""
                bt2 = ""
                ' The pipe's extra data is attribute 6, split on "#" the same way as for the other
                ' elements.
                bt1 = atts(6).TextString
                bt1 = bt1.Remove(0, bt1.IndexOf("#") + 1)
                If atts(6).TextString.Contains("#") = True Then
                    bt2 = atts(6).TextString.Substring(0, atts(6).TextString.IndexOf("#"))
                Else
                    bt2 = ""
                End If
                DataGridView1.Item(18, i).Value = bt1
                'ToolTip
                DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                DataGridView1.Item(24, i).Value = bt2
                'ToolTip
                DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value

                'Заполнение ComboBox
                Try
                    If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                        Dim listt As String()
                        listt = DataGridView1.Item(18, i).Value.ToString.Split("^")
                        For p = 0 To listt.Length - 1
                            Dim ls() As String
                            ls = listt(p).Split("*")
                            If Not ComboBox2.Items.Contains(ls(0)) Then
                                ComboBox2.Items.Add(ls(0))
                            End If
                        Next
                    End If
                Catch ex As Exception
                End Try
                Try
                    Dim bll2 As String = ""
                    ' Column 17 holds nine "^" fields for pipes: the type text, three values
                    ' scaled by 1000 and rounded, two values with two decimals and comma
                    ' separators, two attribute texts, and the sum of two values scaled by 1000.
                    bll2 = CStr(dynProps(5).value) + "^" + CStr(Math.Round(dynProps(15).value * 1000)) + "^" + CStr(Math.Round(dynProps(19).value * 1000)) + "^" + CStr(Math.Round(dynProps(21).value * 1000))
                    bll2 = bll2 + "^" + Format(dynProps(29).value, "0.00").Replace(".", ",") + "^" + atts(4).TextString
                    bll2 = bll2 + "^" + Format(dynProps(6).value, "0.00").Replace(".", ",") + "^" + atts(1).TextString + "^" + CStr(Math.Round((dynProps(23).value + dynProps(25).value) * 1000))
                    DataGridView1.Item(17, i).Value = bll2
                Catch ex As Exception
                End Try
                'ToolTip
                DataGridView1.Item(4, i).ToolTipText = "На трассе: " + DataGridView1.Item(4, i).Value
                ' Pipes get the same "Соответствует!!!" tooltips on columns 5 and 7 as the other
                ' elements.
                DataGridView1.Item(5, i).ToolTipText = "Соответствует!!!"
                DataGridView1.Item(7, i).ToolTipText = "Соответствует!!!"
                DataGridView1.Item(14, i).ToolTipText = "На трассе: " + DataGridView1.Item(14, i).Value
                DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value

                Try
                    For Each b As DataGridViewCell In DataGridView1.Rows(i).Cells
                        ' Pipe rows are light cyan, and columns 2 and 3 get white text on that
                        ' background.
                        b.Style.BackColor = Color.FromArgb(192, 255, 255)
                    Next
                    DataGridView1.Item(2, i).Style.ForeColor = Color.White
                    DataGridView1.Item(3, i).Style.ForeColor = Color.White
                Catch ex As Exception
                End Try
            End If

            'Выделяем удаленные элементы
9:          If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                ' The row is removed only when column 1 is checked, the row is visible and cell 0
                ' is black; an unchecked row stays in the grid with its black marker.
                If DataGridView1.Item(0, i).Style.BackColor = Color.Black Then
                    DataGridView1.Rows.Remove(DataGridView1.Rows.Item(i))
                End If
            End If
            'Сообщение (ОБНОВЛЕНИЕ)
            If er = 0 Then
                ' The toast depends only on er, so "removed from file" is shown whenever the
                ' handle lookup failed, even if the row stayed in the grid.
                Try
                    ' rng.Next(2000, 2000) returns 2000 because equal bounds give the lower bound,
                    ' and the height is likewise always 100.
                    Dim t As New ToastForm(rng.Next(2000, 2000), "Элемент трассы обновлен!!!") With {.Height = rng.Next(100, 100)}
                    t.Show()
                Catch ex As Exception
                End Try
            Else
                Try
                    Dim t As New ToastForm(rng.Next(2000, 2000), "Элемент трассы удален из файла!!!") With {.Height = rng.Next(100, 100)}
                    t.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
10:     koff = 0
    End Sub
#End Region

End Class

' Scans the drawing's selection sets through AutoCAD's late-bound ActiveX objects. It collects
' every block reference on one layer that is a cable line, coupling, closed crossing (ГНБ) or
' pipe, and copies its attributes, dynamic-block properties and computed start and end points into
' form tables. Cable, coupling and ГНБ blocks whose label (first attribute) has no digits go to
' DataGridView4 as coloured rows. Numbered ones go to DataGridView2 with a numeric sort key. Pipes
' go into the caller's Bazatruba array at row koltr, which is advanced once per stored pipe.
' DataGridView2 is then sorted by that key, and most errors along the way are silently swallowed
' at several nesting levels.
Imports Newtonsoft.Json.Linq
Imports System.Math
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports System.Data.SqlServerCe
Imports System.ComponentModel

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Imaliniy is the layer name used in the selection filter and copied into every output row.
    ''' Bazatruba is a two-dimensional array written at row koltr, columns 0 to 11 and 20, and it
    ''' must already have enough rows. koltr is the next free row on entry and the next free row on
    ''' return, so repeated calls for different layers append after each other.
    ''' </summary>
    Sub MASSIV(Imaliniy As String, ByRef Bazatruba As Object, ByRef koltr As Integer)
        ' The outer Try swallows any failure, including failure to create the selection set, so a
        ' caller gets no signal that nothing was read.
        Try
            Dim AcadObj As Object 'Это начальный объект нужен для рботы с автокадом.
            Dim SsetObj As Object 'Это объект группы
            Dim SSet As Object
            Dim ent As Object 'Это объекты внутри группы
            Dim Obj As Object = Nothing 'конкретный объект который проверяем
            Dim effektname As String = "" 'Имена блоков которые надо найти
            Dim rowCount As Integer = 0 'Для кол-ва блоков с таким именем в поиске
            Dim Attributes As Object 'объявляем коллекцию атрибутов
            Dim props As Object 'объявляем коллекцию логических и не очень параметров динамического блока
            Dim ipoint As Object 'Точки блока
            Const SSName As String = "Sokol7" 'Имя выделения.

            ' AutoCAD's SelectionSets.Add fails if a set with the same name already exists. Any
            ' set left over from an earlier call is therefore deleted first; the set created below
            ' is never deleted here and stays in the drawing until the next call.
            For Each AcadObj In Activdoc.SelectionSets 'Проверяем выделения, если такое есть стираем его :)
                If AcadObj.Name = SSName Then
                    AcadObj.Delete()
                    Exit For
                End If
            Next

            ' grPts holds DXF group codes and grDat the matching values, paired by index. The
            ' filter is: code 0 = entity type INSERT, code 8 = layer Imaliniy, then a -4
            ' "<OR"…"OR>" group of code 2 block names.
            Dim grPts(0 To 7) As Short 'Это фильтруем только определенные объекты для редактирования, чего редактировать? Только кабельные линии и муфты. Так создаем массив объявляем
            Dim grDat(0 To 7) 'принимаем значения
            grPts(0) = 0 : grDat(0) = "insert"
            grPts(1) = 8 : grDat(1) = Imaliniy
            grPts(2) = -4 : grDat(2) = "<OR"
            ' The backquote escapes the asterisk, so "`*U*" matches anonymous block names
            ' beginning with "*U". Those are what modified dynamic block instances are stored as,
            ' which is why the real name is later read from EffectiveName.
            grPts(3) = 2 : grDat(3) = "Кабельная линия,`*U*"
            grPts(4) = 2 : grDat(4) = "Муфта,`*U*"
            grPts(5) = 2 : grDat(5) = "ГНБ,`*U*"
            grPts(6) = 2 : grDat(6) = "Труба,`*U*"
            grPts(7) = -4 : grDat(7) = "OR>"


            AcadObj = Activdoc.SelectionSets.Add(SSName)
            SsetObj = AcadObj

            ' Mode 5 selects all matching entities in the drawing without user interaction; the
            ' three omitted arguments are the pick points and are not used in this mode.
            SsetObj.Select(5, , , grPts, grDat) 'таже самая секундная обработка объектов при клике по кнопке


            ' A per-block Try exists only from the attribute reading onward. An exception thrown
            ' earlier in an iteration, such as by GetAttributes, ends this loop for all remaining
            ' entities, but the sort below still runs.
            Try
                For Each ent In AcadObj
                    ' The bar advances once per selected entity, including hidden ones and ones
                    ' that end up skipped.
                    ToolStripProgressBar1.PerformStep() 'каждую итерацию меняется в прогресс баре
                    'блоки
                    If (ent.ObjectName = "AcDbBlockReference") Then
                        ' Obj is also used by the pipe branch further down, which relies on this
                        ' assignment made for the same entity.
                        Obj = ent
                        ' Both point arrays are recreated per entity; index 2 (Z) is always forced
                        ' to 0, so all output coordinates are planar.
                        Dim sngCarPt(0 To 2) As Double 'координаты точка вставки блока в формате 0:1:2
                        Dim ipoint2(0 To 2) As Double

                        ' EffectiveName gives the definition name even for anonymous "*U" copies,
                        ' so both kinds of match from the filter are handled alike.
                        If (ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Or ent.EffectiveName = "ГНБ") Then


                            ' Invisible cable, coupling and ГНБ blocks are skipped entirely and
                            ' produce no row.
                            If (ent.Visible = False) Then
                            Else
                                Attributes = Obj.GetAttributes
                                props = Obj.GetDynamicBlockProperties
                                ipoint = Obj.Insertionpoint
                                Try
                                    ' Attributes(0) is taken as the block's label. The regex
                                    ' splits it into runs of digits; for example "КЛ 12/3" yields
                                    ' {"12", "3"}, and a label with no digits yields an empty
                                    ' array.
                                    effektname = Attributes(0).TextString

                                    Dim MyStr As String = effektname
                                    Const Pattern As String = "[0-9]+(\[0-9]+)?"
                                    Dim Number_Extracted As String() = (From M As Match In Regex.Matches(MyStr, Pattern) Select M.Groups(0).Value).ToArray()

                                    'это собираем данные кабельных линий с прочей фигней, блоками, шкафами, колодцами итп
                                    If Number_Extracted.Length = 0 Then


                                        ' Unnumbered blocks go to the secondary grid only: column
                                        ' 0 handle, 3 label, 4 layer, 6 kind, 8 length, 9 passage
                                        ' attribute, 14 remarks, each kind with its own row
                                        ' colours.
                                        DataGridView4.Rows.Add()
                                        DataGridView4(0, DataGridView4.RowCount - 1).Value = Obj.Handle
                                        DataGridView4(3, DataGridView4.RowCount - 1).Value = effektname
                                        DataGridView4(4, DataGridView4.RowCount - 1).Value = Imaliniy
                                        If ent.EffectiveName = "Кабельная линия" Then


                                            DataGridView4(6, DataGridView4.RowCount - 1).Value = "Кабельная линия" 'А это просто так. потом  можно и убрать.
                                            ' Format rounds to two decimals and the dot is
                                            ' replaced by a comma, e.g. 12.345 becomes "12,35"; if
                                            ' the current culture already formats with a comma,
                                            ' Replace changes nothing.
                                            DataGridView4(8, DataGridView4.RowCount - 1).Value = Format(props(3).value, "0.00").Replace(".", ",") 'преобразовнаие в строковый формат значения в таблице с заменой точки на запятую
                                            DataGridView4(9, DataGridView4.RowCount - 1).Value = Attributes(1).TextString 'условный проход!!!!
                                            ' The whole row is tinted so cable lines (light pink),
                                            ' couplings (red on white text) and crossings (blue on
                                            ' white text) are told apart at a glance.
                                            For Each ggh In DataGridView4.Rows(DataGridView4.RowCount - 1).Cells
                                                ggh.Style.BackColor = Color.FromArgb(255, 192, 192)
                                            Next
                                        End If
                                        If ent.EffectiveName = "Муфта" Then
                                            DataGridView4(6, DataGridView4.RowCount - 1).Value = "Муфта"
                                            DataGridView4(8, DataGridView4.RowCount - 1).Value = Format(props(3).value, "0.00").Replace(".", ",")
                                            DataGridView4(9, DataGridView4.RowCount - 1).Value = Attributes(1).TextString
                                            DataGridView4(14, DataGridView4.RowCount - 1).Value = Attributes(5).TextString
                                            For Each ggh In DataGridView4.Rows(DataGridView4.RowCount - 1).Cells
                                                ggh.Style.BackColor = Color.Red
                                                ggh.Style.ForeColor = Color.White
                                            Next
                                        End If

                                        If ent.EffectiveName = "ГНБ" Then ' тоже ну пихнуть в таблицу ГНБ
                                            ' Unlike the other kinds, ГНБ is shown under the label
                                            ' "Закрытый переход", and its length is props(4)
                                            ' rather than props(3).
                                            DataGridView4(6, DataGridView4.RowCount - 1).Value = "Закрытый переход"
                                            DataGridView4(8, DataGridView4.RowCount - 1).Value = Format(props(4).value, "0.00").Replace(".", ",")
                                            DataGridView4(9, DataGridView4.RowCount - 1).Value = Attributes(1).TextString

                                            ' For the "7) Кривое ГНБ" variant the remarks come
                                            ' from Attributes(5) as MText. The width code
                                            ' "\W0.8000;" is removed and each "\P" paragraph break
                                            ' becomes CR LF. Other variants take Attributes(6)
                                            ' as-is.
                                            If props(13).value = "7) Кривое ГНБ" Then
                                                DataGridView4(14, DataGridView4.RowCount - 1).Value = Attributes(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", Chr(13) & Chr(10))
                                            Else
                                                DataGridView4(14, DataGridView4.RowCount - 1).Value = Attributes(6).TextString
                                            End If
                                            For Each ggh In DataGridView4.Rows(DataGridView4.RowCount - 1).Cells
                                                ggh.Style.BackColor = Color.Blue
                                                ggh.Style.ForeColor = Color.White
                                            Next
                                        End If

                                        ' Exit Try leaves the per-block Try, so an unnumbered
                                        ' block never also gets a DataGridView2 row; execution
                                        ' resumes at the pipe check, which cannot match these
                                        ' names.
                                        Exit Try

                                    End If


                                    ' Numbered blocks get one new row at the end of the main grid,
                                    ' and every later write in this iteration addresses it as
                                    ' RowCount - 1.
                                    DataGridView2.Rows.Add() 'в основной таблицу новая строчка 
                                    DataGridView2(0, DataGridView2.RowCount - 1).Value = Obj.Handle 'сразу пихаем ручку объекта.
                                    DataGridView2(2, DataGridView2.RowCount - 1).Value = effektname
                                    ' Column 3 is the sort key: first number × 10000, plus the
                                    ' second number if there is one. "12" gives 120000 and "12",
                                    ' "3" gives 120003; numbers beyond the second are ignored. The
                                    ' string elements are converted implicitly, and the + with a
                                    ' Double does numeric addition, not concatenation.
                                    If Number_Extracted.Length = 1 Then
                                        DataGridView2(3, DataGridView2.RowCount - 1).Value = Number_Extracted(0) * 10000
                                    Else
                                        DataGridView2(3, DataGridView2.RowCount - 1).Value = Number_Extracted(0) * 10000 + Number_Extracted(1)
                                    End If

                                    DataGridView2(4, DataGridView2.RowCount - 1).Value = Imaliniy
                                    If (ent.EffectiveName = "Кабельная линия") Then


                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = ent.EffectiveName
                                        ' For cable lines props(3) is the length and props(4) the
                                        ' direction angle; columns 10 and 11 come from attributes
                                        ' 3 and 4.
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = Format(props(3).value, "0.00").Replace(".", ",") 'длина
                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = Attributes(1).TextString ' усл проход
                                        DataGridView2(10, DataGridView2.RowCount - 1).Value = Attributes(3).TextString ' проектируемый диаметр
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = Attributes(4).TextString ' размер полки
                                        sngCarPt = Obj.Insertionpoint
                                        sngCarPt(2) = 0
                                        ' The end point is the insertion point moved by length
                                        ' along the angle, read as radians because Cos and Sin
                                        ' take radians. From (100, 50) with length 10 and angle 0
                                        ' the end is (110, 50).
                                        ipoint2(0) = (sngCarPt(0) + (props(3).value * Cos(props(4).value)))
                                        ipoint2(1) = (sngCarPt(1) + (props(3).value * Sin(props(4).value)))
                                        ipoint2(2) = 0

                                        ' Points are stored as text "x; y" with four decimals,
                                        ' start point in column 12 and end point in column 13.
                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = Format(sngCarPt(0), "0.0000") & "; " & Format(sngCarPt(1), "0.0000")
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = Format(ipoint2(0), "0.0000") & "; " & Format(ipoint2(1), "0.0000")
                                        Try
                                            Dim dyn_block_parameters As String = ""
                                            ' Column 17 packs dynamic properties 8, 24, 26, 32,
                                            ' 13, 38 and then three 0/1 flags into one
                                            ' "^"-separated string with commas as decimal
                                            ' separators. Readers split it by position, so the
                                            ' order must not change. If any property index is
                                            ' missing, the catch leaves column 17 empty.
                                            dyn_block_parameters = CStr(props(8).value) & "^" & CStr(props(24).value).Replace(".", ",") & "^" & CStr(props(26).value).Replace(".", ",") 'Длина, кратность подводящей, кратность присоединительной
                                            dyn_block_parameters = dyn_block_parameters & "^" & CStr(props(32).value).Replace(".", ",") & "^" & CStr(props(13).value).Replace(".", ",") & "^" & CStr(props(38).value).Replace(".", ",") 'способ прокладки, количество подводящих линий, давление, номер линии

                                            ' Each flag property writes "1" when its value equals
                                            ' 1 and "0" otherwise, so every string always ends
                                            ' with exactly three flag fields.
                                            If props(40).value = 1 Then dyn_block_parameters = dyn_block_parameters & "^" & "1" Else dyn_block_parameters = dyn_block_parameters & "^0" 'стакан+аппаратные
                                            If props(15).value = 1 Then dyn_block_parameters = dyn_block_parameters & "^" & "1" Else dyn_block_parameters = dyn_block_parameters & "^0" 'вручебные
                                            If props(41).value = 1 Then dyn_block_parameters = dyn_block_parameters & "^" & "1" Else dyn_block_parameters = dyn_block_parameters & "^0" 'специальные кабели

                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = dyn_block_parameters
                                        Catch ex As Exception

                                        End Try

                                        Dim text_ As String = ""
                                        Dim skob_ As String = ""
                                        ' The description attribute is split at the first "#": the
                                        ' part after it goes to column 18 and the part before it
                                        ' to column 24. "A#B" gives "B" and "A". Without "#",
                                        ' IndexOf is -1, Remove(0, 0) keeps the whole text and the
                                        ' prefix is empty.
                                        text_ = Attributes(5).TextString ' текст ОПИСАние!!!
                                        text_ = text_.Remove(0, text_.IndexOf("#") + 1) 'убираем
                                        If Attributes(5).TextString.ToString.Contains("#") Then
                                            skob_ = Attributes(5).TextString.Substring(0, Attributes(5).TextString.IndexOf("#")) 'процеред
                                        Else
                                            skob_ = ""
                                        End If

                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = text_ 'Закидываем основной текст построчно построчно
                                        DataGridView2(24, DataGridView2.RowCount - 1).Value = skob_ 'закидываем процеред

                                    End If

                                    ' Couplings fill the same length, attribute and point columns
                                    ' as cable lines, using the same property indices 3 and 4.
                                    If (ent.EffectiveName = "Муфта") Then
                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = ent.EffectiveName


                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = Format(props(3).value, "0.00").Replace(".", ",")
                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = Attributes(1).TextString
                                        DataGridView2(10, DataGridView2.RowCount - 1).Value = Attributes(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = Attributes(4).TextString

                                        sngCarPt = Obj.Insertionpoint
                                        sngCarPt(2) = 0

                                        ipoint2(0) = (sngCarPt(0) + (props(3).value * Cos(props(4).value)))
                                        ipoint2(1) = (sngCarPt(1) + (props(3).value * Sin(props(4).value)))
                                        ipoint2(2) = 0

                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = Format(sngCarPt(0), "0.0000") & "; " & Format(sngCarPt(1), "0.0000")
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = Format(ipoint2(0), "0.0000") & "; " & Format(ipoint2(1), "0.0000")
                                        ' Column 14 takes Attributes(5) for couplings, while their
                                        ' description text is read from Attributes(20) below.
                                        DataGridView2(14, DataGridView2.RowCount - 1).Value = Attributes(5).TextString 'ОСОБЕННОСТИ
                                        Try
                                            Dim dyn_block_parameters As String = ""
                                            dyn_block_parameters = CStr(props(8).value) & "^" & CStr(props(24).value).Replace(".", ",") & "^" & CStr(props(26).value).Replace(".", ",") 'Длина, кратность подводящей, кратность присоединительной
                                            dyn_block_parameters = dyn_block_parameters & "^" & CStr(props(32).value).Replace(".", ",") & "^" & CStr(props(13).value).Replace(".", ",") & "^" & CStr(props(38).value).Replace(".", ",") 'способ прокладки, количество подводящих линий, давление, номер линии

                                            If props(40).value = 1 Then dyn_block_parameters = dyn_block_parameters & "^" & "1" Else dyn_block_parameters = dyn_block_parameters & "^0" 'стакан+аппаратные
                                            If props(15).value = 1 Then dyn_block_parameters = dyn_block_parameters & "^" & "1" Else dyn_block_parameters = dyn_block_parameters & "^0" 'вручебные
                                            If props(41).value = 1 Then dyn_block_parameters = dyn_block_parameters & "^" & "1" Else dyn_block_parameters = dyn_block_parameters & "^0" 'специальные кабели

                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = dyn_block_parameters
                                        Catch ex As Exception
                                        End Try

                                        ' Same "#" split as for cable lines, but on
                                        ' Attributes(20); the prefix is then divided again into
                                        ' columns 24 and 25.
                                        Dim text_ As String = ""
                                        Dim skob_ As String = ""
                                        Dim mesto_ As String = ""
                                        Dim mesto2_ As String()
                                        text_ = Attributes(20).TextString ' текст ОПИСАние!!!

                                        text_ = text_.Remove(0, text_.IndexOf("#") + 1)
                                        If Attributes(20).TextString.ToString.Contains("#") Then
                                            skob_ = Attributes(20).TextString.Substring(0, Attributes(20).TextString.IndexOf("#"))
                                        Else
                                            skob_ = ""
                                        End If

                                        ' The prefix before "#" is split on "^", for example
                                        ' "P^Q" gives skob_ "P" and mesto_ "Q". Without "^",
                                        ' mesto_ is left empty.
                                        mesto2_ = skob_.Split("^")
                                        skob_ = mesto2_(0)
                                        mesto_ = If(mesto2_.Length > 1, mesto2_(1), "")

                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = text_
                                        DataGridView2(24, DataGridView2.RowCount - 1).Value = skob_
                                        DataGridView2(25, DataGridView2.RowCount - 1).Value = mesto_
                                        ' Attributes 6 through 17, twelve values, are joined with
                                        ' "^" into column 23 in fixed order; an empty attribute
                                        ' still leaves its separator, so positions stay aligned.
                                        DataGridView2(23, DataGridView2.RowCount - 1).Value = Attributes(6).TextString + "^" + Attributes(7).TextString _
                                        + "^" + Attributes(8).TextString + "^" + Attributes(9).TextString + "^" + Attributes(10).TextString + "^" + Attributes(11).TextString _
                                        + "^" + Attributes(12).TextString + "^" + Attributes(13).TextString + "^" + Attributes(14).TextString + "^" + Attributes(15).TextString _
                                        + "^" + Attributes(16).TextString + "^" + Attributes(17).TextString
                                        ' The check column 15 is set True only for the "С
                                        ' колодцем" variant; for other couplings the cell is left
                                        ' untouched.
                                        If (props(58).value = "С колодцем") Then
                                            DataGridView2(15, DataGridView2.RowCount - 1).Value = True
                                        End If
                                    End If

                                    If (ent.EffectiveName = "ГНБ") Then ' ГНБ
                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = "Закрытый переход"
                                        ' ГНБ blocks read length from props(4) and angle from
                                        ' props(5), one index higher than cables and couplings,
                                        ' for both the length column and the end point.
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = Format(props(4).value, "0.00").Replace(".", ",")
                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = Attributes(1).TextString
                                        DataGridView2(10, DataGridView2.RowCount - 1).Value = Attributes(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = Attributes(4).TextString

                                        sngCarPt = Obj.Insertionpoint
                                        sngCarPt(2) = 0
                                        ipoint2(0) = (sngCarPt(0) + (props(4).value * Cos(props(5).value)))
                                        ipoint2(1) = (sngCarPt(1) + (props(4).value * Sin(props(5).value)))
                                        ipoint2(2) = 0

                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = Format(sngCarPt(0), "0.0000") & "; " & Format(sngCarPt(1), "0.0000")
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = Format(ipoint2(0), "0.0000") & "; " & Format(ipoint2(1), "0.0000")
                                        ' Column 15 is set to an empty string for crossings, so
                                        ' they never show the coupling flag.
                                        DataGridView2(15, DataGridView2.RowCount - 1).Value = ""
                                        Try

                                            Dim dyn_block_parameters As String = ""
                                            ' The ГНБ parameter string holds properties 13, 32 and
                                            ' 34 as-is, then properties 26, 28 and 30 multiplied
                                            ' by 1000 and rounded. For example 0.1234 becomes
                                            ' "123"; Math.Round sends exact halves to the even
                                            ' neighbour.
                                            dyn_block_parameters = CStr(props(13).value) & "^" & CStr(props(32).value) & "^" & CStr(props(34).value)
                                            dyn_block_parameters = dyn_block_parameters & "^" & CStr(Math.Round(props(26).value * 1000)) & "^" & CStr(Math.Round(props(28).value * 1000)) & "^" & CStr(Math.Round(props(30).value * 1000))
                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = dyn_block_parameters
                                        Catch ex As Exception
                                        End Try
                                        Dim text_ As String = ""
                                        Dim skob_ As String = ""
                                        ' The ГНБ description is Attributes(7), split at the first
                                        ' "#" the same way as for the other kinds.
                                        text_ = Attributes(7).TextString ' текст ОПИСАние!!!
                                        text_ = text_.Remove(0, text_.IndexOf("#") + 1) 'убираем
                                        If Attributes(7).TextString.ToString.Contains("#") Then
                                            skob_ = Attributes(7).TextString.Substring(0, Attributes(7).TextString.IndexOf("#")) 'процеред
                                        Else
                                            skob_ = ""
                                        End If


                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = text_
                                        DataGridView2(24, DataGridView2.RowCount - 1).Value = skob_


                                        ' Same remarks rule as in the secondary grid: MText
                                        ' cleanup of Attributes(5) for the curved variant,
                                        ' Attributes(6) otherwise.
                                        If props(13).value = "7) Кривое ГНБ" Then
                                            DataGridView2(14, DataGridView2.RowCount - 1).Value = Attributes(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", Chr(13) & Chr(10))
                                        Else
                                            DataGridView2(14, DataGridView2.RowCount - 1).Value = Attributes(6).TextString
                                        End If
                                    End If

                                Catch ex As Exception

                                End Try
                            End If
                        End If


                        'труубы
                        If (ent.EffectiveName = "Труба") Then
                            Try
                                ' Hidden pipes are skipped before any array write, so they use no
                                ' row.
                                If (ent.Visible = False) Then Continue For
                                Attributes = Obj.GetAttributes
                                props = Obj.GetDynamicBlockProperties
                                ' sngCarPt now holds the pipe's own insertion point; columns 1 and
                                ' 2 keep the raw coordinates as numbers, separate from the
                                ' formatted text in column 8.
                                sngCarPt = Obj.Insertionpoint
                                Bazatruba(koltr, 0) = Obj.Handle
                                Bazatruba(koltr, 1) = sngCarPt(0)
                                Bazatruba(koltr, 2) = sngCarPt(1)

                                ' Column 3 gets a pipe category only for the listed variant
                                ' strings of props(5); any other variant leaves whatever the array
                                ' cell already held.
                                If props(5).value = "1) На 1 ЛИНИЮ" Or props(5).value = "2) На 2 ЛИНИИ" Or props(5).value = "3) На 3 ЛИНИИ" Then
                                    Bazatruba(koltr, 3) = "Трубный блок"
                                End If

                                If props(5).value = "6) Под дорогой 1 Линия" Or props(5).value = "7) Под дорогой 2 Линии" Or props(5).value = "8) Под дорогой 3 Линии" Then
                                    Bazatruba(koltr, 3) = "Труба под дорогой"
                                End If
                                If props(5).value = "4) С футляром d710" Then
                                    Bazatruba(koltr, 3) = "Труба с футляром"
                                End If
                                ' "%%C" is AutoCAD's control code for the diameter sign, replaced
                                ' here by "Ø" so the text reads correctly outside the drawing.
                                Bazatruba(koltr, 4) = Attributes(3).TextString.ToString.Replace("%%C", "Ø")
                                Bazatruba(koltr, 5) = Format(props(0).value, "0.00").Replace(".", ",")
                                Bazatruba(koltr, 6) = Attributes(0).TextString
                                Bazatruba(koltr, 7) = Imaliniy


                                sngCarPt(2) = 0
                                ' The pipe end point uses props(0) as length and props(1) as
                                ' angle, traced the same way as for cable lines.
                                ipoint2(0) = (sngCarPt(0) + (props(0).value * Cos(props(1).value)))
                                ipoint2(1) = (sngCarPt(1) + (props(0).value * Sin(props(1).value)))
                                ipoint2(2) = 0

                                Bazatruba(koltr, 8) = Format(sngCarPt(0), "0.0000") & "; " & Format(sngCarPt(1), "0.0000")
                                Bazatruba(koltr, 9) = Format(ipoint2(0), "0.0000") & "; " & Format(ipoint2(1), "0.0000")
                                ' Column 10 has its own Try, so a pipe lacking a seventh attribute
                                ' is still stored.
                                Try
                                    Bazatruba(koltr, 10) = Attributes(6).TextString
                                Catch ex As Exception
                                End Try

                                Try
                                    Dim dyn_block_parameters As String = ""

                                    ' The pipe string starts with the variant text and props(15) ×
                                    ' 1000 (not rounded), followed by props(19) and props(21) ×
                                    ' 1000 rounded.
                                    dyn_block_parameters = CStr(props(5).value) & "^" & CStr(props(15).value * 1000) & "^" & CStr(Math.Round(props(19).value * 1000)) & "^" & CStr(Math.Round(props(21).value * 1000))
                                    dyn_block_parameters = dyn_block_parameters + "^" + Format(props(29).value, "0.00").Replace(".", ",") + "^" + Attributes(4).TextString
                                    ' The last field is the sum of props(23) and props(25), scaled
                                    ' by 1000 and rounded; for example 0.2 + 0.3 gives "500".
                                    dyn_block_parameters = dyn_block_parameters + "^" + Format(props(6).value, "0.00").Replace(".", ",") + "^" + Attributes(1).TextString + "^" + CStr(Math.Round((props(23).value + props(25).value) * 1000))

                                    Bazatruba(koltr, 11) = dyn_block_parameters
                                Catch ex As Exception

                                End Try

                                ' Column 20 marks the row as filled. koltr is advanced only when
                                ' every earlier step of this pipe succeeded. After a failure the
                                ' partly written row is kept but not counted, and the next pipe
                                ' overwrites it.
                                Bazatruba(koltr, 20) = "1"
                                koltr = koltr + 1
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                Next

            Catch ex As Exception

            End Try

            Try
                ' The sort orders all rows of DataGridView2, including ones from earlier calls, by
                ' the numeric key in column 3; if sorting fails the grid is left in insertion
                ' order.
                DataGridView2.Sort(DataGridView2.Columns(3), ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub    'end selection


End Class

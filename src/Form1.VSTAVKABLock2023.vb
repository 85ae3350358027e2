Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Net.Mail

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts the pole block at T2, fills labels, sizes, layer and colour, picks the drawing
    ''' variant, and records row Z of masBLOCK2023. Any exception reaching the outer Catch is passed
    ''' on to the caller, leaving the rest of row Z unwritten.
    ''' </summary>
    Public Sub VSTAVKABLock2023(Activdoc As Object, ByRef T1() As Double, ByRef T2() As Double, ByRef Block As Object, ByRef varAttributesBl As Object, ByRef vardynamicblockpropertiesBl As Object, ByRef opora As String, ByRef Z As Integer)
        Try
            Try
                ' This direct insert fails when the definition is absent. The fallbacks then call
                ' InsertBlock1, and after that the template file, each followed by a retry.
                Block = Activdoc.ModelSpace.InsertBlock(T2, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)     'вставляем блок
            Catch ex As Exception
                '***********************************
                '    вставляем блок в DWG

                Try
                    'Блок_ЛЭП_ПРО
                    Call InsertBlock1()
                    Block = Activdoc.ModelSpace.InsertBlock(T2, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)     'вставляем блок
                Catch
                    Try
                        Call InsertBlock(Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", 0.0#)
                        Block = Activdoc.ModelSpace.InsertBlock(T2, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)     'вставляем блок
                    Catch
                        ' If all three inserts fail, Block keeps its passed-in value.
                        MsgBox("Нет доступа к шаблону блоков, вставьте блок в файл вручную!!!", vbSystemModal Or vbCritical, "Ошибка")
                    End Try
                End Try

                ' The layer is unlocked only on the fallback path, after the definition has been
                ' brought in.
                Try
                    Activdoc.Layers.item("Блок_атрибут").Lock = False                   'разблокируем избранный слой
                Catch

                End Try
            End Try

            ' If no insert succeeded, this line typically throws and the outer Catch exits before
            ' anything is recorded.
            Block.Visible = False
            Block.Update()

            ' The handle is kept in column 8 of the row so the block can be found again later.
            Obhandle = Block.Handle

            ' Attribute and property indexes below are positions in these arrays, so they follow
            ' the order of attributes and dynamic properties in the "Блок_ЛЭП_ПРО_Опора2023"
            ' definition. Reordering the definition shifts every index used in this method.
            varAttributesBl = Block.GetAttributes                    'получаем список атрибутов блока
            vardynamicblockpropertiesBl = Block.GetDynamicBlockProperties   'получаем список параметров блока

            Dim st1 As String
            st1 = nastrBLOCK2023


            Dim mas1 As String()
            ' Settings fields, split on "^": 0-2 are the pole label flag, height and swap flag.
            ' 3-5 are the same for the MassivOpor(Z, 0) label. 6-8 are the offset flag and
            ' properties 54/55. 9 and 11-13 cover the line label, mas1(DISTANCE) is the callout
            ' flag and 17 is the branch-line height. A short string throws IndexOutOfRange inside
            ' the section's Try, and the rest of that section is skipped.
            mas1 = st1.Split("^")


            Try          'ПОЗ1
                ' A disabled label still gets its text and height but is hidden, so the value
                ' stays stored in the block. Swap flag "1" hides attribute 6 and shows the label
                ' in attribute 1.
                If mas1(0) = "1" Then
                    varAttributesBl(6).TextString = ПрефОоры.Text + НомОпоры.Text
                    varAttributesBl(6).Height = CDbl(mas1(1))
                    If mas1(2) = "1" Then
                        varAttributesBl(6).invisible = True
                        varAttributesBl(1).invisible = False
                        varAttributesBl(1).TextString = ПрефОоры.Text + НомОпоры.Text
                        varAttributesBl(1).Height = CDbl(mas1(1))
                    End If
                Else
                    varAttributesBl(6).TextString = ПрефОоры.Text + НомОпоры.Text
                    varAttributesBl(6).Height = CDbl(mas1(1))
                    varAttributesBl(6).invisible = True
                End If

                If mas1(3) = "1" Then
                    varAttributesBl(5).TextString = MassivOpor(Z, 0)
                    varAttributesBl(5).Height = CDbl(mas1(4))
                    If mas1(5) = "1" Then
                        varAttributesBl(5).invisible = True
                        varAttributesBl(0).invisible = False
                        varAttributesBl(0).TextString = MassivOpor(Z, 0)
                        varAttributesBl(0).Height = CDbl(mas1(4))
                    End If
                Else
                    varAttributesBl(5).TextString = MassivOpor(Z, 0)
                    varAttributesBl(5).Height = CDbl(mas1(4))
                    varAttributesBl(5).invisible = True
                End If

                '''''''''''''
                If mas1(0) = "1" And mas1(3) = "1" Then        'номер ВЛ+номер опоры на одной строке
                    Try
                        ' The X gap between insertion and alignment point is doubled to get the
                        ' full label length, so the longer of the two labels sets property 56.
                        ' Example: a gap of 3.456 gives "6.91", and 6.91 is written.
                        Dim T001 As Double = Math.Abs(varAttributesBl(5).InsertionPoint(0) - varAttributesBl(5).TextAlignmentPoint(0))
                        Dim T002 As Double = Math.Abs(varAttributesBl(6).InsertionPoint(0) - varAttributesBl(6).TextAlignmentPoint(0))

                        Dim TDTV = CDbl(vardynamicblockpropertiesBl(56).value)           'длина текста, т.к. подпись строится по полной длине
                        ' формат до двух цифр после запятой
                        If T001 > T002 Then
                            ' The value is written only when the two-decimal strings differ.
                            ' Format and CDbl both use the current culture, so the round trip
                            ' keeps the same decimal separator.
                            If Format(TDTV, "0.00") <> Format(T001 * 2, "0.00") Then vardynamicblockpropertiesBl(56).value = (CDbl(Format(T001 * 2, "0.00")))
                        Else
                            If Format(TDTV, "0.00") <> Format(T002 * 2, "0.00") Then vardynamicblockpropertiesBl(56).value = (CDbl(Format(T002 * 2, "0.00")))
                        End If
                    Catch ex As Exception

                    End Try

                Else
                    ' With only one label enabled, property 56 is set from that label without
                    ' rounding. With neither enabled, property 56 is left as inserted.
                    If mas1(0) = "1" Then

                        Try

                            Dim dd1 As Double = Math.Abs(varAttributesBl(6).InsertionPoint(0) - varAttributesBl(6).TextAlignmentPoint(0))          'публикуем подпись только со стороны буквы - LDBTNJ

                            vardynamicblockpropertiesBl(56).value = (dd1 * 2)
                        Catch ex As Exception

                        End Try
                    End If
                    If mas1(3) = "1" Then

                        Try

                            Dim dd1 As Double = Math.Abs(varAttributesBl(5).InsertionPoint(0) - varAttributesBl(5).TextAlignmentPoint(0))          'публикуем подпись только со стороны буквы - LDBTNJ

                            vardynamicblockpropertiesBl(56).value = (dd1 * 2)
                        Catch ex As Exception

                        End Try
                    End If
                End If
                ''''''''''''''''
                If mas1(6) = "1" Then
                    vardynamicblockpropertiesBl(54).value = CDbl(mas1(7))
                    vardynamicblockpropertiesBl(55).value = CDbl(mas1(8))
                    ' A negative offset in mas1(7) also sets property 60 to 1 (a Short).
                    If CDbl(mas1(7)) < 0 Then vardynamicblockpropertiesBl(60).value = 1S
                End If

            Catch
            End Try

            Try          'ПОЗ2 НомерВЛ
                ' The same text goes into attributes 7, 2 and 3 whatever mas1(9) says. The flags
                ' only change height and visibility.
                varAttributesBl(7).TextString = VINOSKAPROVOD
                varAttributesBl(2).TextString = VINOSKAPROVOD
                varAttributesBl(3).TextString = VINOSKAPROVOD

                If mas1(9) = "1" Then
                    If mas1(11) = "1" Then
                        varAttributesBl(7).Height = CDbl(mas1(12))
                        If mas1(13) = "1" Then
                            varAttributesBl(7).invisible = True
                            varAttributesBl(2).invisible = False
                            varAttributesBl(2).Height = CDbl(mas1(12))
                        End If
                    End If

                    If mas1(DISTANCE) = "1" Then
                        ' A main line (OTVETVLEN = 0) uses height mas1(12) for attributes 3 and 4;
                        ' a branch line uses mas1(17).
                        If OTVETVLEN = 0 Then
                            varAttributesBl(3).Height = CDbl(mas1(12))
                            varAttributesBl(4).Height = CDbl(mas1(12))
                        Else
                            varAttributesBl(3).Height = CDbl(mas1(17))
                            varAttributesBl(4).Height = CDbl(mas1(17))
                        End If
                    End If
                Else
                    varAttributesBl(7).invisible = True
                End If
            Catch
            End Try

            Try                                                 'Присваиваем Слой
                ' Assignment fails when the layer does not exist, so it is created and assigned
                ' again. If both fail, the block keeps its inserted layer.
                Block.Layer = TextBox1.Text
            Catch ex As Exception
                Try
                    Activdoc.Layers.Add(TextBox1.Text)
                    Block.Layer = TextBox1.Text
                Catch

                End Try

            End Try


            Try
                ' An empty status means index 0. Non-numeric text throws here and also skips the
                ' colour step in this Try.
                If MassivOpor(Z, 23) = "" Then
                    ComboBox20.SelectedIndex = 0
                Else
                    ComboBox20.SelectedIndex = CInt(MassivOpor(Z, 23))            'статус существующая/проект/демонтаж опора
                End If
                If CheckBox7.Checked = False Then
                    ' The NanoCAD path needs an exact RGB match in the 256-row ColorCAD table;
                    ' with no match the colour is left unchanged. Other hosts get the RGB directly
                    ' as TrueColor.
                    If progIDstr = "NanoCAD.Application" Then
                        Dim i As Integer
                        For i = 0 To 255
                            If ColorCAD(i, 0) = Button11.ForeColor.R And ColorCAD(i, 1) = Button11.ForeColor.G And ColorCAD(i, 2) = Button11.ForeColor.B Then Block.Color = i : Exit For
                        Next
                    Else 'BricsCAD
                        Dim cColor = Block.TrueColor
                        cColor.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)
                        Block.TrueColor = cColor
                    End If
                End If
            Catch ex As Exception
            End Try


            Try
                ' Property 51 is not written for "Высокое напряжение".
                If VIDPROVO <> "Высокое напряжение" Then
                    vardynamicblockpropertiesBl(51).value = VIDPROVO            'вид провода - Коммутационный КС / несущий стале-алюминиевый Несущий НСА /проводы расщеплённой фазы ТРС
                End If
            Catch
            End Try

            '*****************************************************************************
            Dim Hh As Double = 0.0001
            ' Default thickness 0.0001 is stored as 0.1 in column 31 after the x1000.
            Dim Hh1 As String = "1. Стойка"
            Dim TipOcnServ2023 As String = ""
            Dim TipOcnVer2023 As String = ""
            Dim Hso As Double = 1
            Dim Hso1 As Double = 1


            Try
                ' Modes 0 and 1 take the size from TextBox12 and copy it to RAZM, the brace
                ' threshold used below. Mode 2 reads sizes from the pole book.
                If ComboBox2.SelectedIndex = 0 Then    'опора из сутавки знака
                    TipOcnServ2023 = "Прямоугольник"
                    TipOcnVer2023 = "Прямоугольник"
                    Hso = CDbl(TextBox12.Text)
                    Hso1 = CDbl(TextBox12.Text)
                    RAZM = CDbl(TextBox12.Text)
                End If
                If ComboBox2.SelectedIndex = 1 Then    'опора из сутавки знака
                    TipOcnServ2023 = "Круг"
                    TipOcnVer2023 = "Круг"
                    Hso = CDbl(TextBox12.Text)
                    Hso1 = CDbl(TextBox12.Text)
                    RAZM = CDbl(TextBox12.Text)
                End If
                If ComboBox2.SelectedIndex = 2 Then
                    'опора по параметрам из книги опор
                    Call VIDOPORI2023(MassivOpor(Z, 12), TipOcnServ2023, TipOcnVer2023, Hso, Hso1)
                End If
            Catch

            End Try
            Try

                vardynamicblockpropertiesBl(12).value = TipOcnServ2023   'тип опоры сбоку
                vardynamicblockpropertiesBl(17).value = TipOcnVer2023    'тип опоры сверху

                ' A product of exactly 1 is skipped. Properties take half the scaled size;
                ' example: Hso 0.3 with MASHTAB 10 gives 1.5.
                If Not Hso * MASHTAB = 1 Then
                    If TipOcnServ2023 = "Прямоугольник" Then
                        vardynamicblockpropertiesBl(6).value = (Hso * MASHTAB) / 2 'высота опоры сбоку
                    End If
                    If TipOcnServ2023 = "Круг" Then
                        vardynamicblockpropertiesBl(8).value = (Hso * MASHTAB) / 2 'высота опоры сбоку
                    End If
                    If TipOcnServ2023 = "Треугольник" Then
                        vardynamicblockpropertiesBl(DISTANCE).value = (Hso * MASHTAB) / 2 'высота опоры сбоку
                    End If
                End If

                If Not Hso1 * MASHTAB = 1 Then
                    If TipOcnVer2023 = "Прямоугольник" Then
                        vardynamicblockpropertiesBl(13).value = (Hso1 * MASHTAB) / 2 'высота опоры сверху
                        vardynamicblockpropertiesBl(20).value = (Hso1 * MASHTAB) / 2 'высота опоры сверху база
                    End If
                    If TipOcnVer2023 = "Круг" Then
                        vardynamicblockpropertiesBl(15).value = (Hso1 * MASHTAB) / 2 'высота опоры сверху
                        vardynamicblockpropertiesBl(22).value = (Hso1 * MASHTAB) / 2 'высота опоры сверху база
                    End If
                End If
            Catch

            End Try

            '*****************************************************************************
            Dim Hsos As Double = 0   'respR запас троса
            Dim HsosL As Double = 0  'высота стойки расстояние до низа опоры
            ' With CheckBox13 checked, stand heights, braces, thickness (property 41) and callout
            ' geometry are all skipped. Hh1 stays "1. Стойка" and Hsos/HsosL stay 0.
            If CheckBox13.Checked = True Then
            Else
                Try
                    'MassivOpor(z, 4) - разные опоры при различных выполнениях в разделаных * 
                    Dim mm1 As String() = MassivOpor(Z, 4).Split("^")

                    ' MassivOpor(Z, 4) holds variants split by "^", each "stand" or
                    ' "stand*reserve" in millimetres. An index past the last variant falls back to
                    ' variant 0. Example: "9500*10500^11000" with index 5 gives HsosL = 9.5 and
                    ' Hsos = 10.5; with index 1 both are 11.
                    If mm1.Length - 1 < CInt(MassivOpor(Z, 14)) Then        'вычисляем высоту стойки

                        Dim mm2 As String() = mm1(0).Split("*")


                        If mm2.Length = 1 Then                                 'обычная опора
                            Hsos = (CDbl(mm2(0)) / 1000)
                            HsosL = (CDbl(mm2(0)) / 1000)
                        Else                                                    'к обычной опоре добавляется запас провода
                            Hsos = (CDbl(mm2(1)) / 1000)
                            HsosL = (CDbl(mm2(0)) / 1000)
                        End If
                    Else                                                       'опоры с большим числом провода

                        'MassivOpor(z, 4) - разные опоры при различных выполнениях в разделаных ^

                        Dim mm2 As String() = mm1(CInt(MassivOpor(Z, 14))).Split("*")             'Mmm2(z, 9) - разные опоры при различных выполнениях в разделаных *

                        If mm2.Length = 1 Then                                 'обычная опора
                            Hsos = (CDbl(mm2(0)) / 1000)
                            HsosL = (CDbl(mm2(0)) / 1000)
                        Else                                                    'к обычной опоре добавляется запас провода
                            Hsos = (CDbl(mm2(1)) / 1000)
                            HsosL = (CDbl(mm2(0)) / 1000)
                        End If
                    End If

                Catch
                End Try

                Try             'Если этот провод крайний не проходной делаем 2 подкоса
                    ' VB "Or" evaluates both sides, so an empty or non-numeric brace count makes
                    ' CDbl throw. Then every brace branch is skipped and Hh1 stays "1. Стойка". A
                    ' count of "1" or any number above 3 takes the one-brace branch.
                    If MassivOpor(Z, 3) = "1" Or CDbl(MassivOpor(Z, 3)) > 3 Then               '1 подкос

                        Dim FR1 As Double = 0
                        Try
                            ' MassivOpor(Z, 11) is "kind*mm" or a bare "kind". FR1 records whether
                            ' a kind matched. Kind "2" only sets thickness and does not set FR1,
                            ' so the pole is still drawn as a plain stand.
                            If Not MassivOpor(Z, 11) = "" Then
                                'тут надо разобраться с последним завис промежуточными опорами
                                Dim mm1 As String() = MassivOpor(Z, 11).Split("*")
                                If mm1.Length = 2 Then
                                    If mm1(0) = "0" Then
                                        Hh1 = "2. Стойка + 1 подкос"
                                        vardynamicblockpropertiesBl(18).value = (CDbl(mm1(1)) / 1000)      'длина подкоса
                                        FR1 = 1
                                    End If

                                    If mm1(0) = "1" Then
                                        Hh1 = "2. Стойка + 1 подкос"
                                        vardynamicblockpropertiesBl(18).value = (CDbl(mm1(1)) / 1000)      'длина подкоса
                                        FR1 = 1
                                    End If

                                    If mm1(0) = "2" Then Hh = (CDbl(mm1(1)) / 1000)      'толщина подкоса

                                    If mm1(0) = "5" Then   'полностью со всех сторон окр
                                        Hh1 = "3. Стойка + 2 подкоса"

                                        ' Kind 5 puts property 18 at the full stand and sets
                                        ' property 52 to twice the stand. Property 24 gets 0.0001
                                        ' rather than 0, as a near-zero reserve.
                                        vardynamicblockpropertiesBl(18).value = Hsos      'длина стойки
                                        vardynamicblockpropertiesBl(24).value = 0.0001       'запас стойки
                                        vardynamicblockpropertiesBl(52).value = Hsos * 2  'длина верхних кругов

                                        FR1 = 1   'к обычной опоре добавляется запас провода
                                        ' Thickness is only replaced when the mm part is present
                                        ' and not "0"; otherwise the default 0.0001 stays.
                                        If mm1(1) <> "" And mm1(1) <> "0" Then
                                            Hh = (CDbl(mm1(1)) / 1000)      'толщина подкоса )
                                        End If
                                    End If
                                    If mm1(0) = "4" Then '2 подкоса полностью со всех сторон окр
                                        Hh1 = "2. Стойка + 1 подкос"

                                        ' Kinds 4 and 10 halve the stand for property 18 and use
                                        ' the full stand for property 52.
                                        vardynamicblockpropertiesBl(18).value = Hsos / 2      'длина стойки 
                                        vardynamicblockpropertiesBl(52).value = Hsos       'длина верхнего круга

                                        FR1 = 1   'к обычной опоре добавляется запас провода
                                        If mm1(1) <> "" And mm1(1) <> "0" Then
                                            Hh = (CDbl(mm1(1)) / 1000)      'толщина подкоса )
                                        End If
                                    End If

                                End If

                                If mm1.Length = 1 Then
                                    If mm1(0) = "10" Then  'РД опора П-П
                                        Hh1 = "2. Стойка + 1 подкос"

                                        vardynamicblockpropertiesBl(18).value = Hsos / 2      'длина стойки при 2 опорах в 1 блоке
                                        vardynamicblockpropertiesBl(52).value = Hsos       'длина верхнего круга
                                        FR1 = 1
                                    End If
                                    If mm1(0) = "3" Then
                                        Hh1 = "2. Стойка + 1 подкос"

                                        vardynamicblockpropertiesBl(18).value = Hsos      'высота подкоса
                                        FR1 = 1
                                    End If
                                End If
                            End If
                        Catch

                        End Try

                        If FR1 = 0 Then
                            Hh1 = "1. Стойка"
                        End If
                    End If
                    '*************************************************
                    If MassivOpor(Z, 3) = "2" Then '2подкоса
                        Dim FR2 As Double = 0
                        Try
                            If Not MassivOpor(Z, 11) = "" Then
                                'тут надо разобраться с последним завис промежуточными опорами
                                Dim mm1 As String() = MassivOpor(Z, 11).Split("*")
                                If mm1.Length = 2 Then
                                    If mm1(0) = "0" Then
                                        Hh1 = "2. Стойка + 1 подкос"
                                        vardynamicblockpropertiesBl(18).value = (CDbl(mm1(1)) / 1000)      'длина подкоса
                                        FR2 = 1
                                    End If

                                    If mm1(0) = "1" Then
                                        Hh1 = "2. Стойка + 1 подкос"
                                        vardynamicblockpropertiesBl(18).value = (CDbl(mm1(1)) / 1000)      'длина подкоса
                                        FR2 = 1
                                    End If

                                    If mm1(0) = "2" Then Hh = (CDbl(mm1(1)) / 1000)      'толщина подкоса

                                    If mm1(0) = "4" Then 'к обычной опоре добавляется запас провода
                                        Hh1 = "2. Стойка + 1 подкос"
                                        vardynamicblockpropertiesBl(18).value = Hsos / 2      'длина стойки
                                        vardynamicblockpropertiesBl(52).value = Hsos       'длина верхнего круга
                                        FR2 = 1
                                        If mm1(1) <> "" And mm1(1) <> "0" Then
                                            Hh = (CDbl(mm1(1)) / 1000)      'толщина подкоса )
                                        End If
                                    End If

                                    If mm1(0) = "5" Then
                                        Hh1 = "3. Стойка + 2 подкоса"

                                        vardynamicblockpropertiesBl(18).value = Hsos      'длина стойки
                                        vardynamicblockpropertiesBl(24).value = 0.0001      'запас стойки
                                        vardynamicblockpropertiesBl(52).value = Hsos * 2  'длина верхних кругов

                                        FR2 = 1   'к обычной опоре добавляется запас провода
                                        If mm1(1) <> "" And mm1(1) <> "0" Then
                                            Hh = (CDbl(mm1(1)) / 1000)      'толщина подкоса )
                                        End If

                                    End If
                                    If mm1(0) = "8" Then '2 подкоса
                                        Hh1 = "3. Стойка + 2 подкоса"
                                        vardynamicblockpropertiesBl(18).value = Hsos / 2      'длина стойки
                                        vardynamicblockpropertiesBl(24).value = (CDbl(mm1(1)) / 1000)      'запас стойки
                                        vardynamicblockpropertiesBl(52).value = Hsos      'длина верхних кругов
                                        FR2 = 1
                                    End If
                                    If mm1(0) = "9" Then '2 подкоса +запас стойки 
                                        Hh1 = "3. Стойка + 2 подкоса"
                                        vardynamicblockpropertiesBl(18).value = Hsos      'длина стойки
                                        vardynamicblockpropertiesBl(24).value = Hsos      'запас стойки
                                        FR2 = 1
                                    End If

                                End If

                                If mm1.Length = 1 Then
                                    If mm1(0) = "10" Then  'РД опора П-П
                                        Hh1 = "2. Стойка + 1 подкос"

                                        vardynamicblockpropertiesBl(18).value = Hsos / 2      'длина стойки при 2 опорах в 1 блоке
                                        vardynamicblockpropertiesBl(52).value = Hsos       'длина верхнего круга
                                        FR2 = 1
                                    End If
                                End If
                            End If
                        Catch

                        End Try

                        ' With no matching kind, a stand at least RAZM long gets one brace.
                        ' Example: Hsos 10.5 with RAZM 11 stays a plain stand. RAZM is only
                        ' refreshed here when ComboBox2 is 0 or 1.
                        If FR2 = 0 Then
                            If Hsos < RAZM Then
                                Hh1 = "1. Стойка"
                            Else
                                Hh1 = "2. Стойка + 1 подкос"
                                vardynamicblockpropertiesBl(18).value = Hsos      'длина стойки
                            End If
                        End If
                    End If

                    '*************************************************
                    If MassivOpor(Z, 3) = "3" Then '2подкоса

                        Dim FR3 As Double = 0
                        Try
                            If Not MassivOpor(Z, 11) = "" Then
                                'тут надо разобраться с последним завис промежуточными опорами
                                Dim mm1 As String() = MassivOpor(Z, 11).Split("*")
                                If mm1.Length = 2 Then

                                    If mm1(0) = "5" Then 'полностью со всех сторон окр
                                        Hh1 = "3. Стойка + 2 подкоса"

                                        vardynamicblockpropertiesBl(18).value = Hsos      'длина стойки
                                        vardynamicblockpropertiesBl(24).value = 0.0001      'запас стойки
                                        vardynamicblockpropertiesBl(52).value = Hsos * 2  'длина верхних кругов

                                        FR3 = 1   'к обычной опоре добавляется запас провода
                                        If mm1(1) <> "" And mm1(1) <> "0" Then
                                            Hh = (CDbl(mm1(1)) / 1000)      'толщина подкоса )
                                        End If
                                    End If
                                    If mm1(0) = "8" Then 'вдоль провода
                                        Hh1 = "3. Стойка + 2 подкоса"

                                        vardynamicblockpropertiesBl(18).value = Hsos / 2      'длина стойки
                                        vardynamicblockpropertiesBl(24).value = (CDbl(mm1(1)) / 1000)      'запас стойки
                                        vardynamicblockpropertiesBl(52).value = Hsos       'длина верхнего круга

                                        FR3 = 1   'к обычной опоре добавляется запас провода
                                    End If

                                End If
                            End If
                        Catch

                        End Try

                        ' Without a kind code, both heights are compared with RAZM. When only
                        ' HsosL reaches it, Hsos takes HsosL so that column 38 matches the drawn
                        ' stand.
                        If FR3 = 0 Then
                            If Hsos < RAZM Then
                                If HsosL < RAZM Then
                                    Hh1 = "1. Стойка"
                                Else
                                    Hh1 = "2. Стойка + 1 подкос"   'также высчитывался с 2 подкосами
                                    vardynamicblockpropertiesBl(18).value = HsosL      'длина стойки
                                    Hsos = HsosL
                                    '**********************************
                                End If
                            Else
                                '**********************************
                                'добавление отображение 2 подкосов 
                                If HsosL < RAZM Then '3
                                    Hh1 = "2. Стойка + 1 подкос"
                                    vardynamicblockpropertiesBl(18).value = Hsos      'длина стойки
                                Else
                                    Hh1 = "3. Стойка + 2 подкоса"
                                    vardynamicblockpropertiesBl(18).value = Hsos      'длина стойки
                                    vardynamicblockpropertiesBl(24).value = HsosL      'длина запаса
                                End If
                            End If

                        End If

                    End If

                    '*******************************************

                Catch

                End Try

                ' Runs on every pass without CheckBox13, writing the default 0.0001 when no
                ' thickness code was found.
                vardynamicblockpropertiesBl(41).value = Hh      'толщина стоек общая

                ' Callout names renumber variants 1-3 as 8-10, and only when both the line label
                ' and callout flags are "1".
                If mas1(9) = "1" And mas1(DISTANCE) = "1" Then    ' рисуется выноска: стойка
                    Try
                        If Hh1 = "1. Стойка" Then Hh1 = "8. Стойка (выноска)"
                        If Hh1 = "2. Стойка + 1 подкос" Then Hh1 = "9. Стойка + 1 подкос (выноска)"
                        If Hh1 = "3. Стойка + 2 подкоса" Then Hh1 = "10. Стойка + 2 подкоса (выноска)"

                        Try
                            ' Property 36 takes the full length of the longer of attributes 3 and
                            ' 4.
                            Dim L11 As Double = Math.Abs(varAttributesBl(3).InsertionPoint(0) - varAttributesBl(3).TextAlignmentPoint(0))
                            Dim L12 As Double = Math.Abs(varAttributesBl(4).InsertionPoint(0) - varAttributesBl(4).TextAlignmentPoint(0))
                            If L11 > L12 Then
                                vardynamicblockpropertiesBl(36).value = (L11 * 2)
                            Else
                                vardynamicblockpropertiesBl(36).value = (L12 * 2)
                            End If
                        Catch ex As Exception

                        End Try

                        ' Properties 34/35 are half the vector from the insertion point T2 to T1,
                        ' i.e. the span midpoint. Example: T2 = (0,0) and T1 = (40,20) give 20 and
                        ' 10.
                        vardynamicblockpropertiesBl(34).value = ((T1(0) - T2(0)) / 2) 'расстояние до средины пролета по x
                        vardynamicblockpropertiesBl(35).value = ((T1(1) - T2(1)) / 2) 'расстояние до средины пролета по y

                        ' Property 32 is always half dx + 15. Property 33 is half dy + 15 when T2
                        ' is left of and above T1, or not left of and below it; otherwise it is
                        ' half dy - 15. For the example above: 32 = 35 and 33 = -5.
                        If T2(0) < T1(0) Then
                            If T2(1) > T1(1) Then
                                vardynamicblockpropertiesBl(32).value = ((T1(0) - T2(0)) / 2 + 15) 'расстояние до средины пролета по x
                                vardynamicblockpropertiesBl(33).value = ((T1(1) - T2(1)) / 2 + 15) 'расстояние до средины пролета по y
                            End If

                            If T2(1) <= T1(1) Then
                                vardynamicblockpropertiesBl(32).value = ((T1(0) - T2(0)) / 2 + 15) 'расстояние до средины пролета по x
                                vardynamicblockpropertiesBl(33).value = ((T1(1) - T2(1)) / 2 - 15) 'расстояние до средины пролета по y
                            End If
                        Else
                            If T2(1) < T1(1) Then
                                vardynamicblockpropertiesBl(32).value = ((T1(0) - T2(0)) / 2 + 15) 'расстояние до средины пролета по x
                                vardynamicblockpropertiesBl(33).value = ((T1(1) - T2(1)) / 2 + 15) 'расстояние до средины пролета по y
                            End If

                            If T2(1) >= T1(1) Then
                                vardynamicblockpropertiesBl(32).value = ((T1(0) - T2(0)) / 2 + 15) 'расстояние до средины пролета по x
                                vardynamicblockpropertiesBl(33).value = ((T1(1) - T2(1)) / 2 - 15) 'расстояние до средины пролета по y
                            End If
                        End If


                    Catch

                    End Try


                End If
            End If

            'проверка стойка или существующая стойка
            If Hh1 = "1. Стойка" Or Hh1 = "8. Стойка (выноска)" Then
                ' Heights that are not drawn are zeroed, so columns 38/39 store 0 for them. One
                ' brace keeps Hsos and clears HsosL.
                Hsos = 0
                HsosL = 0
            End If
            If Hh1 = "2. Стойка + 1 подкос" Or Hh1 = "9. Стойка + 1 подкос (выноска)" Then
                HsosL = 0
            End If

            ' End, anchor and cable-lighting poles collapse both plain and callout names to the
            ' "only pole" variants 5-7. This runs before the existing-pole mapping, so existing
            ' poles of that kind become 18-20.
            If Konc = 2 Or Konc = 1 Or TabControl3.TabPages(0).Text = "Кабельное освещение" Then        'концевая или анкерная опора заменяем на только опора
                If Hh1 = "1. Стойка" Or Hh1 = "8. Стойка (выноска)" Then Hh1 = "5. Стойка (только опора)"
                If Hh1 = "2. Стойка + 1 подкос" Or Hh1 = "9. Стойка + 1 подкос (выноска)" Then Hh1 = "6. Стойка + 1 подкос (только опора)"
                If Hh1 = "3. Стойка + 2 подкоса" Or Hh1 = "10. Стойка + 2 подкоса (выноска)" Then Hh1 = "7. Стойка + 2 подкоса (только опора)"
            End If
            'существующие опоры
            If ComboBox20.SelectedIndex = 1 Then
                If Hh1 = "1. Стойка" Then Hh1 = "12. Существующая стойка"
                If Hh1 = "2. Стойка + 1 подкос" Then Hh1 = "13. Существующая стойка + 1 подкос"
                If Hh1 = "3. Стойка + 2 подкоса" Then Hh1 = "14. Существующая стойка + 2 подкоса"
                If Hh1 = "8. Стойка (выноска)" Then Hh1 = "15. Существующая стойка (выноска)"
                If Hh1 = "9. Стойка + 1 подкос (выноска)" Then Hh1 = "16. Существующая стойка + 1 подкос (выноска)"
                If Hh1 = "10. Стойка + 2 подкоса (выноска)" Then Hh1 = "17. Существующая стойка + 2 подкоса (выноска)"

                If Hh1 = "5. Стойка (только опора)" Then Hh1 = "18. Существующая стойка (только опора)"
                If Hh1 = "6. Стойка + 1 подкос (только опора)" Then Hh1 = "19. Существующая стойка + 1 подкос (только опора)"
                If Hh1 = "7. Стойка + 2 подкоса (только опора)" Then Hh1 = "20. Существующая стойка + 2 подкоса (только опора)"

            End If

            ' Hh1 must match a value this block property accepts exactly, including the number
            ' prefix.
            vardynamicblockpropertiesBl(5).value = Hh1    'Высота стойки сбоку

            masBLOCK2023(Z, 0) = ПрефОоры.Text       'префикс опоры
            masBLOCK2023(Z, 1) = НомОпоры.Text       'номер опоры
            masBLOCK2023(Z, 2) = MassivOpor(Z, 0)    'номер опоры
            masBLOCK2023(Z, 3) = MassivOpor(Z, 18)   'номер ВЛ
            masBLOCK2023(Z, 4) = VINOSKAPROVOD       'напряжение
            masBLOCK2023(Z, 5) = VINOSKAPROVODполная        ' полное кол-во проводов
            Try
                If OTVETVLEN = 1 Then
                    masBLOCK2023(Z, 6) = "Ответвительная линия"       'признак магистрали 1
                Else
                    masBLOCK2023(Z, 6) = "Магистральная линия"       'признак магистрали 1
                End If
            Catch
                masBLOCK2023(Z, 6) = "Магистральная линия"       'признак магистрали 1
            End Try
            If POSTRPOLY = 1 Then
                masBLOCK2023(Z, 7) = MassivOpor(Z, 6)    'признак полевые 0 - могут видоизменяться в блоке
            Else
                If opora <> "" Then 'установка изолятора на существующей опоре
                    masBLOCK2023(Z, 7) = Меню.SPEC    'тип изолятора на магистрали
                Else
                    masBLOCK2023(Z, 7) = MassivOpor(Z, 6)    'признак полевые 1
                End If
            End If
            masBLOCK2023(Z, 8) = Obhandle             'handle полученный при вставке
            masBLOCK2023(Z, 9) = VIDPROVO            'вид провода
            masBLOCK2023(Z, DISTANCE) = TextBox1.Text                'Слой
            If CheckBox13.Checked Then
                masBLOCK2023(Z, 11) = "Да"                'вставка опоры по предыдущей
            Else
                masBLOCK2023(Z, 11) = "Нет"                'вставка опоры по предыдущей
            End If
            Try
                ' "+1" stores the lining once and "+2" stores it twice joined by ";". If both
                ' occur, "+2" wins because it runs later. With neither, column 12 is not written.
                If ComboBox19.Text <> "" And ComboBox19.Text <> vbNullString Then
                    If MassivOpor(Z, 2).Contains("+1") Then
                        masBLOCK2023(Z, 12) = ComboBox19.Text
                    End If
                    If MassivOpor(Z, 2).Contains("+2") Then
                        masBLOCK2023(Z, 12) = ComboBox19.Text + ";" + ComboBox19.Text
                    End If
                End If
            Catch

            End Try

            masBLOCK2023(Z, 13) = ComboBox20.SelectedIndex                'статус существующая/проект/демонтаж опора
            ' Runs after column 13 is filled. Columns 14 and 15 are not written in this method.
            Call NAGRUZKAABO2023(Z)
            masBLOCK2023(Z, 16) = MassivOpor(Z, 9)                'нагрузка
            masBLOCK2023(Z, 17) = MassivOpor(Z, 13)                'габарит
            masBLOCK2023(Z, 18) = MassivOpor(Z, 19)                'Количество секций
            masBLOCK2023(Z, 19) = MassivOpor(Z, 20)                'Гашение
            masBLOCK2023(Z, 20) = ""                'Отметка (UP)
            masBLOCK2023(Z, 21) = ""                'номер опоры
            masBLOCK2023(Z, 22) = ""                'номер опоры
            masBLOCK2023(Z, 23) = ""                'номер опоры для вставки в раб чертеж дубл
            masBLOCK2023(Z, 24) = ""                'существующая опора номер начальный для дубл
            If Not Nomabonent = "" Then
                masBLOCK2023(Z, 25) = Nomabonent        'номер ответвительной линии
            Else
                masBLOCK2023(Z, 25) = ""                'номер ответвительной линии
            End If
            Try
                If OTVETVLEN = 1 Then                            'введение номера ответвления в номер ВЛ
                    If Not Nomabonent = "" Then
                        ' Replace inserts the branch number after every "L" in attribute 4.
                        ' Example: "L1" with Nomabonent "3" becomes "L31".
                        varAttributesBl(4).TextString = varAttributesBl(4).TextString.ToString.Replace("L", "L" + Nomabonent)
                    End If
                End If
            Catch

            End Try
            masBLOCK2023(Z, 26) = Hh1      'признак стойка + подкос
            masBLOCK2023(Z, 27) = TipOcnServ2023                'признак опора сбоку
            masBLOCK2023(Z, 28) = TipOcnVer2023               'признак опора сверху
            masBLOCK2023(Z, 29) = Hso                'Высота опоры
            masBLOCK2023(Z, 30) = Hso1               'Высота опоры
            ' Columns 31, 38 and 39 store metres times 1000.
            masBLOCK2023(Z, 31) = Hh * 1000      'толщина стойки
            masBLOCK2023(Z, 32) = "Основная трасса"               'вставка утепления на ВЛ
            If TabControl3.TabPages(0).Text = "Кабельное освещение" Then
                masBLOCK2023(Z, 32) = "Кабельное освещение"
            End If
            masBLOCK2023(Z, 33) = mas1(3)          'падение буквы 1 только нумерация , 2 номер опоры полный , 3 полная подпись , 4 только буква, 10 падение БУКВЫ в верх
            masBLOCK2023(Z, 34) = mas1(0)          'флаг подписи номера опоры и буквы
            masBLOCK2023(Z, 35) = mas1(9)          'номер линии и тип опоры подпись
            masBLOCK2023(Z, 36) = "1"          'переносим или не переносим номер ответвления 
            masBLOCK2023(Z, 37) = ""                                     'расстояние до ответвления кабелем от точки вставки опоры
            masBLOCK2023(Z, 38) = Hsos * 1000       'расстояние до верха стойки сбоку
            masBLOCK2023(Z, 39) = HsosL * 1000       'расстояние до верха стойки сверху
            masBLOCK2023(Z, 40) = ""      'расстояние от верха стойки до верха опоры сверху
            masBLOCK2023(Z, 41) = ""      'расстояние от верха стойки до верха опоры сверху
            masBLOCK2023(Z, 42) = mas1(2)          'флаг учета выноски 
            ' Only project poles (status 0) are added to MassivPAM99, with marker 1 for a pole.
            If ComboBox20.SelectedIndex = 0 Then
                MassivPAM99(Z, 0) = Block
                MassivPAM99(Z, 1) = 1   ' это определение 1 - опора 0-ветвь
            End If

        Catch
            Throw
        End Try

    End Sub

End Class
